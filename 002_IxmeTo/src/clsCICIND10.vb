' Computes along-wind loads on a cylindrical stack from a reference wind speed, a terrain category
' and a table of section elevations and effective wind areas. It also holds the inputs and result
' matrices for vortex, fatigue and ovalling checks. SetAll loads the main inputs and empties the
' per-elevation result lists, and the other Set methods add their own data. Category selects the
' coefficients behind the turbulence length, exposure factor and intensity, which feed a gust
' factor built from resonant and background parts. Wind_Pressures then walks Zelevs once, filling
' index-aligned lists and one uniform member load per section with nonzero area.
#Region "Imports"

Imports IxmeTo.MembJoint.clsMembJoint
Imports IxmeTo.Foundation.clsMatFound
Imports MecaLibrary.MembJointLoads
Imports IxmeTo.Bolts.clsBolt
Imports IxmeTo.MemberLibrary.clsMemberLibraryItem
Imports MecaLibrary.Meca_Dataset
Imports MecaLibrary.MecaInput
Imports IxmeTo.Code_CICIND10.clsCICIND10

Imports System.Math
Imports System.Linq
Imports MecaLibrary
Imports Bluebit.MatrixLibrary

#End Region

Partial Public Module Code_CICIND10

    ''' <summary>
    ''' Location labels kept as plain strings, so any comparison against them must match the
    ''' spelling and case exactly.
    ''' </summary>
    Public Const CICIND_VorLoc_Sea As String = "Sea"
    Public Const CICIND_VorLoc_Other As String = "Other"

    Partial Public Class clsCICIND10
        Private _CodeName As String
        Private _CodeDesc As String
        Private _Vb As Double
        Private _Kt As Double
        ''' <summary>
        ''' _Category and _h are public, so writing them directly gives the same result as going
        ''' through the Category and h properties, whose setters do nothing extra.
        ''' </summary>
        Public _Category As String
        Public _h As Double

        ''''''''''''''''''''''''''''''''''''''''''''''''
        'Variables for the calculations in Wind_CICIND10
        ''''''''''''''''''''''''''''''''''''''''''''''''

        Public Z1_List As New ArrayList  'elevation above ground, plus base distance, for a height (used to calculate Kz, Vz)
        Public Kz_list As New ArrayList  'exposure factor (CICIND10 3.1.1)
        Public Vz_list As New ArrayList  'wind speed
        Public wg_list As New ArrayList
        Public wm_list As New ArrayList
        Public W_list As New ArrayList  'list of pressures (all debs) at different heights, CICIND10 p.12 (43) 
        Public W_English_list As New ArrayList  'W in English units
        Public WLoad_list As New ArrayList
        Public wg5_list As New ArrayList
        Public wm5_list As New ArrayList
        ''' <summary>
        ''' Per-elevation load from wm5 alone, divided by area and scaled by the same factor as
        ''' WLoad_list; zero where the area is zero.
        ''' </summary>
        Public WLoad5_List As New ArrayList
        ''' <summary>
        ''' Rebuilt by Wind_Pressures, which clears it first and adds one uniform load per elevation
        ''' index with a positive area.
        ''' </summary>
        Private _WindLoads As New clsMembJointLoad_Collection   'list of Member Uniform Loads

        Public d As Double
        Public t As Double
        Public f1 As Double
        Public Bs As Double             'Damping     (3.3.1 p. 44)
        ''' <summary>
        ''' Added to every elevation in K and Z1_List. SetAll does not assign it, so it keeps
        ''' whatever value was last written to it.
        ''' </summary>
        Public BaseDist As Double
        Public AirDens As Double        '(3.1.3 p.37)

        ''' <summary>
        ''' Read with the same index as Zelevs in Wind_Pressures and both integrals, so it needs at
        ''' least as many entries as Zelevs. SetAll stores the caller's list itself, not a copy.
        ''' </summary>
        Public EffWindArea As New ArrayList        'effective projected wind area for each section interface (same size as Zelevs)
        ''' <summary>
        ''' SetAll stores a shallow Clone of the caller's list, so later edits to that list do not
        ''' move these elevations.
        ''' </summary>
        Public Zelevs As New ArrayList 'elevations
        Public Zelevs_ft As New ArrayList

        Public ModeNo As Integer
        Public fn As Double
        Public VibGroup As String
        Public VibSpacing As Double
        Public Custom_S As Double
        Public d1 As Double         '(3.3.2 p.45)
        Public d_list As New ArrayList
        Public t_list As New ArrayList
        Public un_list As New ArrayList
        Public m_list As New ArrayList
        Public I_list As New ArrayList 'mass moment of inertia (association with element)

        Public E As Double  '(3.3.2.1 p.46)
        Public ps As Double
        Public z As Double
        Public Kao_table As New Matrix
        Public Iv_table As New Matrix
        Public Vr_table As New Matrix

        ''''''''''''''''''''''''''''''''''''''
        'Variables for the calculations in Chimney_Fatigue_CICIND10
        ''''''''''''''''''''''''''''''''''''''
        Public Nwo As Integer
        Public FatCat As New clsDataset
        Public Fyt_List As New ArrayList
        Public Tyrs As Integer
        Public Partial_SF_Fatigue As Double
        Public Partial_SF_Permanent As Double
        Public Partial_SF_Guy As Double
        Public Partial_SF_Wind As Double
        Public Const aint As Integer = 100
        Public Full_F As New Matrix
        Public Full_Vb As New Matrix
        Public Full_V As New Matrix
        Public Full_Bz As New Matrix
        Public Full_Vr As New Matrix
        Public Full_Iv As New Matrix
        Public Full_Kao As New Matrix
        Public Full_Kan As New Matrix
        Public Full_Karn_num As New Matrix
        Public Full_Karn_den As New Matrix
        Public Full_Karn As New Matrix
        Public Full_fs As New Matrix
        Public Full_gn As New Matrix
        Public Full_Integral_gn As New Matrix
        Public Full_Can As New Matrix
        Public Full_c1n As New Matrix
        Public Full_c2n As New Matrix
        Public Full_Kpn As New Matrix
        Public Full_yn As New Matrix
        Public Full_Fn As New Matrix
        Public Full_yn_max As Double
        Public Full_Syn As New Matrix
        Public Full_San As New Matrix
        Public Full_a As New Matrix
        Public Full_Vrange As New ArrayList
        Public Full_Mz As New Matrix  'needed in Mechanical Energy dissipation calculations
        Public Full_Mz_Val As Double
        Public Full_Mz_Col As Integer
        Public Full_Mz_Row As Integer
        Public Full_yn_max_val As Double
        Public Full_yn_max_col As Integer
        Public Full_yn_max_row As Integer
        Public Zcr As Double
        Public Zcr_row As Integer
        Public Vlwr As Double
        Public Vupr As Double
        Public Oval_d As Double
        Public Oval_t As Double
        Public Oval_E As Double
        Public Oval_ps As Double
        Public Oval_z As Double
        Public Rows As Integer
        Public Cols As Integer
        Public fo_list As New ArrayList
        Public Result_Oval_Static_ISStiffened As Boolean
        Public Critical_Chimney As Boolean   'setting this to true will result in an aint of Iv effectively equal to zero in Vortex Shedding
        Public Tropical_Zone As Boolean
        Public Property UserInput As clsUserInputCollection

        Public Property Vb As Double
            Get
                Return _Vb
            End Get
            Set(value As Double)
                _Vb = value
            End Set
        End Property

        Public Property KT As Double
            Get
                Return _Kt
            End Get
            Set(value As Double)
                _Kt = value
            End Set
        End Property

        Public Property CodeName As String
            Get
                Return _CodeName
            End Get
            Set(value As String)
                _CodeName = value
            End Set
        End Property

        Public Property CodeDesc As String
            Get
                Return _CodeDesc
            End Get
            Set(value As String)
                _CodeDesc = value
            End Set
        End Property

        Public Property Category As String
            Get
                Return _Category
            End Get
            Set(value As String)
                _Category = value
            End Set
        End Property

        Public Property h As Double
            Get
                Return _h
            End Get
            Set(value As Double)
                _h = value
            End Set
        End Property

        Public Property WindLoads As clsMembJointLoad_Collection
            Get
                Return _WindLoads
            End Get
            Set(value As clsMembJointLoad_Collection)
                _WindLoads = value
            End Set
        End Property

        ''' <summary>
        ''' Loads the along-wind inputs and empties every per-elevation result list, so that a
        ''' following Wind_Pressures call starts from empty lists instead of appending to an earlier
        ''' run's entries.
        ''' </summary>
        Public Sub SetAll(_Vb As Double, _Cat As String, _h As Double, _d As Double, _t As Double, _f1 As Double, _Kt As Double, _Damping As Double, _AirDens As Double, _BaseDist As Double, _EffWindArea As ArrayList, _Zelevs As ArrayList, _Critical_Chimney As Boolean, _Tropical_Zone As Boolean)
            Vb = _Vb
            Category = _Cat
            h = _h
            d = _d
            t = _t
            f1 = _f1
            KT = _Kt
            Bs = _Damping
            AirDens = _AirDens
            EffWindArea = _EffWindArea
            Zelevs = CType(_Zelevs.Clone(), ArrayList)
            Zelevs_ft.Clear()
            Z1_List.Clear()
            Kz_list.Clear()
            Vz_list.Clear()
            wm_list.Clear()
            wg_list.Clear()
            W_list.Clear()
            W_English_list.Clear()
            WLoad_list.Clear()
            wm5_list.Clear()
            wg5_list.Clear()
            WLoad5_List.Clear()
            fo_list.Clear()
            Critical_Chimney = _Critical_Chimney
            Tropical_Zone = _Tropical_Zone
            Setup_Partial_SF()
        End Sub

        ''' <summary>
        ''' Stores the vortex inputs. A ModeNo of 0 is raised to 1, and d1 is taken from d_avg after
        ''' all lists have been assigned.
        ''' </summary>
        Public Sub SetVortex(_fn As Double, _VibGroup As String, _VibSpacing As Double, _d_list As ArrayList, _t_list As ArrayList, _un_list As ArrayList, _m_list As ArrayList, _ModeNo As Integer)
            fn = _fn
            VibGroup = _VibGroup
            VibSpacing = _VibSpacing
            m_list = _m_list
            d_list = _d_list
            t_list = _t_list
            ModeNo = _ModeNo
            If ModeNo = 0 Then ModeNo = 1
            un_list = _un_list
            d1 = d_avg()
        End Sub

        ''' <summary>
        ''' Stores fatigue inputs by reference. The single partial factor argument sets only
        ''' Partial_SF_Fatigue.
        ''' </summary>
        Public Sub SetFatigue(_Nwo As Integer, _FatCat As clsDataset, _Fyt_List As ArrayList, _Tyrs As Integer, _PartialSF As Double, _I_list As ArrayList)
            Nwo = _Nwo
            FatCat = _FatCat
            Fyt_List = _Fyt_List
            Tyrs = _Tyrs
            Partial_SF_Fatigue = _PartialSF
            I_list = _I_list
        End Sub

        Public Sub SetOvalling(_d As Double, _t As Double, _E As Double, _ps As Double, _z As Double)
            Oval_d = _d
            Oval_t = _t
            Oval_E = _E
            Oval_ps = _ps
            Oval_z = _z
        End Sub

        ''' <summary>
        ''' This and the five functions below are lookup tables keyed on Category. Only the exact
        ''' strings "I", "II" and "III" match; any other value returns 0, which makes the dependent
        ''' wind quantities degenerate.
        ''' </summary>
        Public Function Beta() As Double
            Dim Result As Double = 0
            Select Case Category
                Case "I"
                    Result = 0.13
                Case "II"
                    Result = 0.26
                Case "III"
                    Result = 0.37
            End Select
            Return Result
        End Function

        Public Function Zo() As Double
            Dim Result As Double = 0
            Select Case Category
                Case "I"
                    Result = 0.01
                Case "II"
                    Result = 0.05
                Case "III"
                    Result = 0.3
            End Select
            Return Result
        End Function

        Public Function Zmin() As Double
            Dim Result As Double = 0
            Select Case Category
                Case "I"
                    Result = 2
                Case "II"
                    Result = 4
                Case "III"
                    Result = 8
            End Select
            Return Result
        End Function

        Public Function a() As Double
            Dim Result As Double = 0
            Select Case Category
                Case "I"
                    Result = 1.18
                Case "II"
                    Result = 1
                Case "III"
                    Result = 0.77
            End Select
            Return Result
        End Function

        Public Function b() As Double
            Dim Result As Double = 0
            Select Case Category
                Case "I"
                    Result = 0.12
                Case "II"
                    Result = 0.16
                Case "III"
                    Result = 0.22
            End Select
            Return Result
        End Function

        Public Function c() As Double
            Dim Result As Double = 0
            Select Case Category
                Case "I"
                    Result = 0.14
                Case "II"
                    Result = 0.19
                Case "III"
                    Result = 0.28
            End Select
            Return Result
        End Function

        ''' <summary>
        ''' Turbulence length scale, with heights below Zmin clamped to Zmin. For example, Category
        ''' II at Z = 30 gives 300 * 0.1^0.26 ≈ 164.9.
        ''' </summary>
        Public Function L(Z As Double) As Double
            If Z < Zmin() Then
                Return 300 * (Zmin() / 300) ^ Beta()
            Else
                Return 300 * (Z / 300) ^ Beta()
            End If
        End Function

        ''' <summary>
        ''' Exposure factor, with BaseDist added before clamping to Zmin. For example, Category II
        ''' with BaseDist 0 at Z = 20 gives 1 * 2^0.16 ≈ 1.117, and Z = 1 is clamped to 4, giving
        ''' 0.4^0.16 ≈ 0.864.
        ''' </summary>
        Public Function K(Z As Double) As Double
            Dim Kz As Double
            Dim Z1 As Double = Z + BaseDist
            If Z1 < Zmin() Then Z1 = Zmin()
            Kz = a() * (Z1 / 10) ^ b()
            Return Kz
        End Function

        ''' <summary>
        ''' Wind speed at height Z, scaled by the exposure factor, Vb and KT. It is quadratic in wm,
        ''' so any change here scales all pressures by its square.
        ''' </summary>
        Public Function V(Z As Double) As Double
            Dim Vz As Double = K(Z) * Vb * KT
            Return Vz
        End Function

        ''' <summary>
        ''' Reference height used by the gust calculation, for example 30 for h = 50.
        ''' </summary>
        Public Function Zs() As Double
            Dim Result As Double = 0.6 * h
            Return Result
        End Function

        ''' <summary>
        ''' Reduced frequency at Zs, formed from the first natural frequency, the length scale and
        ''' the speed at Zs. It feeds Nx, Sl and, through them, RR.
        ''' </summary>
        Public Function Fl() As Double
            Dim Result As Double = f1 * L(Zs()) / V(Zs())
            Return Result
        End Function

        ''' <summary>
        ''' Scaled size parameter used by Rx. It grows linearly with the dimension x passed in,
        ''' which is d for Nd and h for Nh.
        ''' </summary>
        Public Function Nx(x As Double) As Double
            Dim Lzs As Double = L(Zs())
            Dim FlVal As Double = Fl()
            Dim Result As Double = 4.6 * FlVal * x / Lzs
            Return Result
        End Function

        Public Function Nd() As Double
            Return Nx(d)
        End Function

        Public Function Nh() As Double
            Return Nx(h)
        End Function

        ''' <summary>
        ''' Returns 1/N - (1 - e^(-2N)) / (2N^2). For example, N = 1 gives 1 - 0.5 * 0.8647 ≈ 0.568.
        ''' RR multiplies the results for h and d.
        ''' </summary>
        Public Function Rx(x As Double) As Double
            Dim Result As Double = 1 / Nx(x) - 1 / (2 * Nx(x) ^ 2) * (1 - Exp(-2 * Nx(x)))
            Return Result
        End Function

        Public Function Rd() As Double
            Return Rx(d)
        End Function

        Public Function Rh() As Double
            Return Rx(h)
        End Function

        ''' <summary>
        ''' Spectral value at Fl. For example, Fl = 0.1 gives 0.68 / 2.02^(5/3) ≈ 0.211.
        ''' </summary>
        Public Function Sl() As Double
            Dim Result As Double = 6.8 * Fl() / (1 + 10.2 * Fl()) ^ (5 / 3)
            Return Result
        End Function

        ''' <summary>
        ''' Resonant part of the gust factor, combining the spectrum, both Rx values and Damping. It
        ''' is added to BB both in vT and in Gust.
        ''' </summary>
        Public Function RR() As Double
            Dim Result As Double = PI * Sl() * Rx(h) * Rx(d) / (4 * Damping())
            Return Result
        End Function

        ''' <summary>
        ''' Background part of the gust factor, between 0 and 1, falling as the ratio inside the
        ''' power grows relative to L(Zs).
        ''' </summary>
        Public Function BB() As Double
            Dim Result As Double = 1 / (1 + 0.9 * ((b() + h) / L(Zs())) ^ 0.63)
            Return Result
        End Function

        ''' <summary>
        ''' Crossing frequency term inside g, taking the square root of the resonant share of BB +
        ''' RR. It is floored at 48, so the logarithm in g stays positive.
        ''' </summary>
        Public Function vT() As Double
            Dim Result As Double
            Dim Calc As Double = 600 * f1 * Sqrt(RR() / (BB() + RR()))
            If Calc < 48 Then
                Result = 48
            Else
                Result = Calc
            End If
            Return Result
        End Function

        ''' <summary>
        ''' Turbulence intensity, with heights at or below Zmin clamped. For example, Category II at
        ''' Z = 30 gives 0.19 * 3^-0.16 ≈ 0.159.
        ''' </summary>
        Private Function Iv(Z As Double) As Double
            If Z <= Zmin() Then Z = Zmin()
            Dim Result As Double = c() * (Z / 10) ^ (-b())
            Return Result
        End Function

        Public Function Iv_top() As Double
            Return Iv(h)
        End Function

        ''' <summary>
        ''' Peak factor from vT. At the floor value vT = 48 it gives about 2.782 + 0.207 ≈ 2.989.
        ''' </summary>
        Public Function g() As Double
            Dim Result As Double = Sqrt(2 * Log(vT())) + 0.577 / Sqrt(2 * Log(vT()))
            Return Result
        End Function

        ''' <summary>
        ''' Gust factor, computed again on every call. wg and wg5 call it once per elevation, so the
        ''' whole chain from g down to RR is re-evaluated each time.
        ''' </summary>
        Public Function Gust() As Double
            Dim Result As Double = 1 + 2 * g() * Iv(Zs()) * Sqrt(BB() + RR())
            Return Result
        End Function

        ''' <summary>
        ''' Aspect ratio factor from h/d, taken as log-linear over [1, 6] and (6, 20]. For example,
        ''' h/d = 10 gives 0.7 + 0.574 * 0.222 ≈ 0.827. Ratios below 1 or above 20 fall to 1.
        ''' </summary>
        Public Function Ka() As Double
            Dim Result As Double
            Dim Ratio As Double = h / d
            If Ratio >= 1 And Ratio <= 6 Then
                Result = 0.6 + 0.129 * Log10(Ratio)
            ElseIf Ratio > 6 And Ratio <= 20 Then
                Result = 0.7 + 0.574 * (Log10(Ratio) - 0.778)
            Else
                Result = 1
            End If
            Return Result
        End Function

        ''' <summary>
        ''' Reynolds-type number taken at the top speed V(h). For example, V = 30 and d = 2 give
        ''' 4,140,000.
        ''' </summary>
        Public Function Re() As Double
            Dim Result As Double = 69000 * V(h) * d
            Return Result
        End Function

        ''' <summary>
        ''' Formats Re in scientific notation with two decimals, for example 4,140,000 becomes
        ''' "4.14E6". LTrim strips any leading spaces.
        ''' </summary>
        Public Function Re_Str() As String
            Dim Result As String = LTrim(Format(Re(), "0.00E0"))
            Return Result
        End Function

        ''' <summary>
        ''' Drag coefficient from Re: 1.2 below 250000 and 0.7 above 350000, log-linear in between.
        ''' For example, 300000 gives 1.2 - 3.42 * 0.0771 ≈ 0.936, and the two ends give about 1.207
        ''' and 0.707.
        ''' </summary>
        Public Function Cdo() As Double
            Dim Result As Double
            If Re() < 250000 Then
                Result = 1.2
            ElseIf Re() > 350000 Then
                Result = 0.7
            Else
                Result = 1.2 - 3.42 * (Log10(Re()) - 5.4)
            End If
            Return Result
        End Function

        ''' <summary>
        ''' Overall drag coefficient. Ki is fixed at 1, so the result equals Ka * Cdo.
        ''' </summary>
        Public Function Cd() As Double
            Dim Result As Double = Ki() * Ka() * Cdo()
            Return Result
        End Function

        Public Function Ki() As Double
            Return 1
        End Function

        ''' <summary>
        ''' Sums a trapezoid over each pair of adjacent elevations. It multiplies the average wm of
        ''' the two ends by their mid-height and by (Z1 - Z2), so the sign of each term follows the
        ''' order of Zelevs. With fewer than two elevations the loop does not run and the result is
        ''' 0.
        ''' </summary>
        Public Function Integral_wmz() As Double
            Dim Total As Double = 0
            Try
                For i As Integer = 0 To Zelevs.Count - 2
                    Dim Z1 As Double = CDbl(Zelevs(i))
                    Dim Z2 As Double = CDbl(Zelevs(i + 1))
                    Dim Area1 As Double = CDbl(EffWindArea(i))
                    Dim Area2 As Double = CDbl(EffWindArea(i + 1))
                    Dim wm1 As Double = wm(Z1, Area1)
                    Dim wm2 As Double = wm(Z2, Area2)
                    Dim wmAvg As Double = 0.5 * (wm1 + wm2)
                    Dim Moment As Double = wmAvg * (0.5 * (Z1 + Z2)) * (Z1 - Z2)
                    Total += Moment
                Next
                Return Total
            Catch ex As Exception
                ' Rethrows the exception to the caller. The same pattern repeats in the methods
                ' below.
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Gust load grows linearly with Z, from zero at the base to its full value at Z = h, with
        ''' its size set by Gust - 1 and Integral_wmz. Integral_wmz is recomputed over all
        ''' elevations on each call.
        ''' </summary>
        Public Function wg(Z As Double) As Double
            Try
                Dim Result As Double = 3 * (Gust() - 1) / h ^ 2 * (Z / h) * Integral_wmz()
                Return Result
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Mean load for a section: half the air density times V(Z) squared times the effective
        ''' area. Z is clamped to Zmin here, and K adds BaseDist and clamps again.
        ''' </summary>
        Public Function wm(Z As Double, EffArea As Double) As Double
            Try
                If Z <= Zmin() Then Z = Zmin()
                Dim Result As Double = 0.5 * AirDens * V(Z) ^ 2 * EffArea
                Return Result
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Same linear distribution as wg, but scaled by Integral_wmz5, which uses the raised speed
        ''' from wm5.
        ''' </summary>
        Public Function wg5(Z As Double) As Double
            Try
                Dim Result As Double = 3 * (Gust() - 1) / h ^ 2 * (Z / h) * Integral_wmz5()
                Return Result
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Uses 1.4 times V(Z), so each value is 1.96 times the matching wm value at the same Z and
        ''' area.
        ''' </summary>
        Public Function wm5(Z As Double, EffArea As Double) As Double
            Try
                If Z <= Zmin() Then Z = Zmin()
                Dim Result As Double = 0.5 * AirDens * (1.4 * V(Z)) ^ 2 * EffArea
                Return Result
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Same trapezoid sum as Integral_wmz, using wm5 in place of wm.
        ''' </summary>
        Public Function Integral_wmz5() As Double
            Dim Total As Double = 0
            Try
                For i As Integer = 0 To Zelevs.Count - 2
                    Dim Z1 As Double = CDbl(Zelevs(i))
                    Dim Z2 As Double = CDbl(Zelevs(i + 1))
                    Dim Area1 As Double = CDbl(EffWindArea(i))
                    Dim Area2 As Double = CDbl(EffWindArea(i + 1))
                    Dim wm1 As Double = wm5(Z1, Area1)
                    Dim wm2 As Double = wm5(Z2, Area2)
                    Dim wmAvg As Double = 0.5 * (wm1 + wm2)
                    Dim Moment As Double = wmAvg * (0.5 * (Z1 + Z2)) * (Z1 - Z2)
                    Total += Moment
                Next
                Return Total
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Total load at one elevation: the mean part for that section's area plus the gust part,
        ''' which depends only on Z.
        ''' </summary>
        Public Function w(Z As Double, EffArea As Double) As Double
            Dim Result As Double
            Try
                Result = wm(Z, EffArea) + wg(Z)
            Catch ex As Exception
                Throw ex
            End Try
            Return Result
        End Function

        ''' <summary>
        ''' Needs Zelevs and EffWindArea aligned by index, and result lists already emptied by
        ''' SetAll, because this method only appends to them. WindLoads is the one collection it
        ''' clears itself.
        ''' </summary>
        Public Sub Wind_Pressures()
            WindLoads.Clear()
            Try
                For i As Integer = 0 To Zelevs.Count - 1
                    Dim Zi As Double = CDbl(Zelevs(i))
                    Dim Area As Double = CDbl(EffWindArea(i))
                    ' Divides by 0.3048 to express the elevation in feet alongside the other
                    ' English-unit values.
                    Zelevs_ft.Add(Zi / 0.3048)
                    ' Records height plus BaseDist without the Zmin clamp that K applies, so it
                    ' can differ from the height K actually uses near the base.
                    Z1_List.Add(Zi + BaseDist)
                    Kz_list.Add(K(Zi))
                    Vz_list.Add(V(Zi))
                    wm_list.Add(wm(Zi, Area))
                    wg_list.Add(wg(Zi))
                    ' Kept in local variables so WLoad5_List can reuse wm5Val without calling wm5
                    ' again.
                    Dim wm5Val As Double = wm5(Zi, Area)
                    Dim wg5Val As Double = wg5(Zi)
                    wm5_list.Add(wm5Val)
                    wg5_list.Add(wg5Val)
                    W_list.Add(w(Zi, Area))
                    ' Converts W to English units by this fixed factor, matching the
                    ' W_English_list field.
                    W_English_list.Add(w(Zi, Area) * 0.06852459690405871)
                    ' A zero or negative area records 0 in both load lists and adds no member
                    ' load, so WindLoads can have fewer entries than Zelevs and is keyed by index
                    ' i.
                    If Area > 0 Then
                        ' Load per unit area, converted by the fixed factor. For example, w = 1000
                        ' on an area of 2 gives 500 times the factor.
                        Dim WLoad As Double = w(Zi, Area) / Area * 0.020885547201336674
                        WLoad_list.Add(WLoad)
                        WLoad5_List.Add(wm5Val / Area * 0.020885547201336674)
                        ' Multiplying back by the area cancels the division above, so UniLoad
                        ' equals w times the factor. It is added against member index i.
                        Dim UniLoad As Double = CDbl(WLoad * EffWindArea(i))
                        WindLoads.AddMembUni_lb_per_ft("Wind Load Uniform", i, UniLoad, "Wind")
                    Else
                        WLoad_list.Add(0)
                        WLoad5_List.Add(0)
                    End If
                Next
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

    End Class

End Module
