' Adds chimney calculations and input handling to two partial classes that share a module. In
' clsCICIND10, Setup_Full_* methods fill shared matrices that later steps read, so order matters:
' Setup_Full_a and Setup_Full_San feed _f, _f feeds _Mfull_sub, Setup_Full_Vrange must run before
' _Mfull, and Setup_Full_Mz_max scans the Full_Mz that Setup_Full_Mz filled. The Oval_* functions
' compute frequencies, lengths and pressures from the Oval_ fields and the speed V(z). Both
' classes store Vb, the topographic factor and Category through LineIO under the key prefix
' "CODES.WIND_CICIND10.", and show them in a grid through the input keys they register.
' clsWind_CICIND10 also holds per-elevation lists and returns coefficients for terrain categories.
Imports MecaLibrary

Partial Public Module Code_CICIND10

    Partial Public Class clsCICIND10

        ''' <summary>
        ''' Scans column kk of Full_yn over every row. Each row whose absolute value exceeds
        ''' Full_yn_max_val overwrites the result, so the last such row index is returned as a
        ''' Double. If no row exceeds it, the result is 0.
        ''' </summary>
        Public Function _yn_max(ByVal kk As Integer) As Double
            Dim yn_max As Double
            For ii As Integer = 0 To Rows - 1
                Dim dc As Double
                dc = Math.Abs(Full_yn(ii, kk))
                If dc > Full_yn_max_val Then yn_max = ii
            Next
            Return yn_max
        End Function

        Public Function _Fn(ByVal jj As Integer, ByVal kk As Integer) As Double
            Dim Fnj As Double
            ' The value is (2π·fn)² times the m_list entry for row jj times the Full_yn ordinate
            ' in column Full_yn_max_col. kk does not enter, so Setup_Full_Fn writes the same value
            ' across each row.
            Fnj = (2 * Math.PI * Me.fn) ^ 2 * Me.m_list(jj) * Full_yn(jj, Full_yn_max_col)
            Return Fnj
        End Function

        ''' <summary>
        ''' Fills Full_Fn in place over Rows by Cols and returns that same matrix. Full_Fn must
        ''' already have at least that many rows and columns.
        ''' </summary>
        Public Function Setup_Full_Fn() As Bluebit.MatrixLibrary.Matrix
            For jj As Integer = 0 To Rows - 1
                For kk As Integer = 0 To Cols - 1
                    Full_Fn(jj, kk) = Me._Fn(jj, kk)
                Next
            Next
            Return Full_Fn
        End Function

        ''' <summary>
        ''' Row 0 gives 0. Any other row sums trapezoid terms over the segments from ii down to 1
        ''' and multiplies by fac. Zelevs, m_list, un_list and d_list need ii+1 entries, and
        ''' I_list(ii) must be nonzero. Example for ii=1, with m0=100, u0=1, z0=10, z1=8 and d1=2:
        ''' only jj=1 runs, the z1 term vanishes, and the sum is 0.5·100·1·(10−8)·(10−8)·2 = 400.
        ''' </summary>
        Public Function _San(ByVal ii As Integer, ByVal kk As Integer) As Double
            Dim jj_max As Integer = Me.Zelevs.Count - 1
            Dim San As Double
            If ii = 0 Then
                San = 0
            Else
                ' Takes column kk of row 0 of Full_Syn and scales it by (2π·fn)² and by the I_list
                ' entry of the target row. This makes the column index kk carry through to
                ' Full_San.
                Dim fac As Double = (Full_Syn(0, kk) * ((2 * Math.PI * Me.fn) ^ 2)) / (2 * Me.I_list(ii))
                Dim Sum As Double = 0
                For jj As Integer = ii To 1 Step -1
                    Dim mj, mjm1, dj, ujm1, ujm1m1, zj, zjm1, z As Double
                    mj = Me.m_list(jj)
                    mjm1 = Me.m_list(jj - 1)
                    dj = Me.d_list(ii)
                    ujm1 = Me.un_list(jj)
                    ujm1m1 = Me.un_list(jj - 1)
                    zj = Me.Zelevs(jj)
                    zjm1 = Me.Zelevs(jj - 1)
                    z = Me.Zelevs(ii)
                    ' Each term averages the m·un·(elevation minus target elevation) products at
                    ' the two segment ends and multiplies by the segment length (zjm1 − zj). The
                    ' result is weighted by d_list at the target row ii, not at jj.
                    Sum = Sum + 0.5 * ((mj * ujm1) * (zj - z) + (mjm1 * ujm1m1) * (zjm1 - z)) * (zjm1 - zj) * dj
                Next
                San = fac * Sum / 1000000
            End If
            Return San
        End Function

        ''' <summary>
        ''' Must run before _f, _Mfull_sub and Setup_Full_Mz, since those read Full_San instead of
        ''' calling _San.
        ''' </summary>
        Public Function Setup_Full_San() As Bluebit.MatrixLibrary.Matrix
            For ii As Integer = 0 To Rows - 1
                For jj As Integer = 0 To Cols - 1
                    Full_San(ii, jj) = _San(ii, jj)
                Next
            Next
            Return Full_San
        End Function

        ''' <summary>
        ''' For each row, Lookup_by_Elev on the elevation in feet picks a fatigue category row, and
        ''' that row gives the lower bound amin. The span from amin to Fyt is then cut into 100
        ''' equal steps. Column kk holds amin + kk·(Fyt − amin)/100, so the columns run from amin up
        ''' to one step short of Fyt. Example with amin=20 and Fyt=220: the step is 2, column 0 is
        ''' 20 and column 99 is 218. Full_a needs at least 100 columns.
        ''' </summary>
        Public Function Setup_Full_a() As Bluebit.MatrixLibrary.Matrix
            For ii As Integer = 0 To Rows - 1
                Dim Fyt As Single
                Fyt = Fyt_List(ii)
                Dim FatCat_row As Integer = FatCat.Lookup_by_Elev(Zelevs_ft(ii), 0, 1)
                Dim amin As Double
                amin = Fat_Amin(FatCat_row)
                Dim _delta_a As Double = (Fyt - amin) / 100
                For kk As Integer = 0 To 99
                    Full_a(ii, kk) = amin + (_delta_a * kk)
                Next
            Next
            Return Full_a
        End Function

        ''' <summary>
        ''' Returns the integrand at stress column i of row zi, with V selecting the Full_San
        ''' column. A zero Full_San entry returns 0 before any division by san² can occur. Otherwise
        ''' the result is (1/Nwo)·(a/awo)^k times the Rayleigh density a/san²·exp(−a²/(2·san²)).
        ''' </summary>
        Public Function _f(ByVal i As Integer, ByVal zi As Integer, ByVal V As Integer) As Double
            Dim f As Double
            ' The value passed to Fat_Awo is the category row returned by Lookup_by_Elev, the same
            ' lookup Setup_Full_a uses for this row.
            Dim ElevFt As Double = FatCat.Lookup_by_Elev(Zelevs_ft(zi), 0, 1)
            Dim awo As Double = Fat_Awo(Nwo, ElevFt)
            Dim a As Double = Full_a(zi, i)
            If Full_San(zi, V) = 0.0 Then
                f = 0.0
            Else
                Dim k As Double
                ' Stress values below awo use the exponent 5. Values at or above awo use 3.
                If a < awo Then
                    If Full_a(zi, a) < 10 Then
                        k = 5.0
                    Else
                        k = 5.0
                    End If
                Else
                    k = 3.0
                End If
                Dim san As Double = Full_San(zi, V)
                f = (1 / Nwo) * (a / awo) ^ k * (a / san ^ 2) * Math.Exp(((-a ^ 2) / (2 * san ^ 2)))
            End If
            Return f
        End Function

        ''' <summary>
        ''' Integrates _f over the stress grid of row zi using the trapezoid rule across columns 0
        ''' to 99, which gives 99 intervals. Example: two neighbouring points with f=0.2 and 0.4 and
        ''' an a step of 2 add 0.5·0.6·2 = 0.6. kk is passed to _f as its Full_San column.
        ''' </summary>
        Public Function _Mfull_sub(ByVal zi As Integer, ByVal kk As Integer) As Double
            Dim Mfull As Double = 0
            Dim f2 As New Bluebit.MatrixLibrary.Matrix
            f2.Rows = 99
            f2.Cols = 1
            For iti As Integer = 0 To 98
                f2(iti, 0) = Me._f(iti, zi, kk)
            Next
            For ii As Integer = 0 To 98
                Dim fi As Double = Me._f(CInt(ii), zi, kk)
                Dim fip1 As Double = Me._f(CInt(ii + 1), zi, kk)
                Dim ai As Double = Full_a(zi, CInt(ii))
                Dim aip1 As Double = Full_a(zi, CInt(ii + 1))
                Mfull = Mfull + 0.5 * (fi + fip1) * (aip1 - ai)
            Next

            Return Mfull
        End Function

        ''' <summary>
        ''' Builds the speed grid 0, 1, 2 and so on while the value stays at or below Fat_V0.
        ''' Example: 25.7 gives 0 through 25, which is 26 entries. A negative value gives an empty
        ''' list. The list is stored in Full_Vrange, which _Mfull reads, and is also returned.
        ''' </summary>
        Public Function Setup_Full_Vrange() As Collections.ArrayList
            Dim Vmax As Double = Fat_V0()
            Dim AL As New Collections.ArrayList
            Dim _Vmax As Single = Vmax
            For ff As Single = 0 To _Vmax
                AL.Add(ff)
            Next
            Full_Vrange = AL
            Return AL
        End Function

        ''' <summary>
        ''' Weights the stress integral by the Rayleigh speed density 2V/V0²·exp(−V²/V0²), summed by
        ''' left rectangles over Full_Vrange. The total is then scaled by term1. term2 does not
        ''' change with speed, so the sum is term2 times the approximate probability mass over the
        ''' grid. With fewer than two speeds the loop does not run and the result is 0.
        ''' </summary>
        Public Function _Mfull(ByVal zi As Integer, ByVal kk As Integer) As Double
            Dim Mfull As Double = 0
            Dim term1 As Double = 31500000.0 * Me.Tyrs * Me.fn
            Dim term2 As Double = Me._Mfull_sub(zi, kk)
            ' Only the left end of each interval is used, so the first interval (Vi=0) adds
            ' nothing. Example with V0=10 and the grid 0, 1, 2: only iV=1 counts, adding
            ' 2·1/100·exp(−0.01) ≈ 0.0198 times term2.
            For iV As Integer = 0 To Full_Vrange.Count - 2
                Dim Vi As Double = Full_Vrange(iV)
                Dim Vip1 As Double = Full_Vrange(iV + 1)
                Dim V0 As Double = Fat_V0()
                Mfull = Mfull + (((2 * Vi) / (V0 ^ 2)) * Math.Exp(-(Vi ^ 2) / (V0 ^ 2)) * term2 * (Vip1 - Vi))
            Next
            Mfull = Mfull * term1
            Return Mfull
        End Function

        ''' <summary>
        ''' Needs Setup_Full_a, Setup_Full_San and Setup_Full_Vrange to have run first. Row 0 is
        ''' forced to 0, and every other cell is _Mfull scaled by Partial_SF_Fatigue.
        ''' </summary>
        Public Function Setup_Full_Mz() As Bluebit.MatrixLibrary.Matrix
            For kk As Integer = 0 To Cols - 1
                For ii As Integer = 0 To Rows - 1
                    If ii = 0 Then Full_Mz(ii, kk) = 0 Else Full_Mz(ii, kk) = Partial_SF_Fatigue * Me._Mfull(ii, kk)
                Next
            Next
            Return Full_Mz
        End Function

        ''' <summary>
        ''' The scan runs column by column, and a strictly greater test keeps the first position of
        ''' a tied maximum. If no entry is above 0, the method returns 0 and leaves Full_Mz_Col and
        ''' Full_Mz_Row as they were.
        ''' </summary>
        Public Function Setup_Full_Mz_max() As Double
            Full_Mz_Val = 0
            For kk As Integer = 0 To Full_Mz.Cols - 1
                For ii As Integer = 0 To Full_Mz.Rows - 1
                    If Full_Mz(ii, kk) > Full_Mz_Val Then
                        Full_Mz_Val = Full_Mz(ii, kk)
                        Full_Mz_Col = kk
                        Full_Mz_Row = ii
                    End If
                Next
            Next
            Return Full_Mz_Val
        End Function

        Public Function Oval_fo() As Double
            Dim fo As Double
            ' In VB, 1/2 is floating division, so this is 0.5·t/d²·sqrt(E/ps). Example: t=0.01,
            ' d=1 and E/ps=1e10 give 0.5·0.01·1e5 = 500.
            fo = (1 / 2) * Oval_t / (Oval_d ^ 2) * ((Oval_E / Oval_ps) ^ (1 / 2))
            Return fo
        End Function

        Public Function Oval_Vr() As Double
            Dim Vr As Double
            ' Builds on Oval_fo, so it reads the same Oval_ fields, divided by twice St().
            Vr = (Oval_fo() * Oval_d) / (2 * St())
            Return Vr
        End Function

        ''' <summary>
        ''' L = (π·OD/4)·sqrt(sqrt(EMod/Density)/(2π·St()·V(Z)) − 1), with EMod and Density
        ''' overridable. When Term1·Term2 is below 1 the base is negative, and ^0.5 yields NaN
        ''' instead of throwing.
        ''' </summary>
        Public Function Oval_Dynamic_Lmax(ByVal OD As Double, ByVal Thk As Double, ByVal Z As Double, Optional ByVal EMod As Double = 210000000000.0, Optional ByVal Density As Double = 7580) As Double
            Dim Term1 As Double = (EMod / Density) ^ 0.5
            Dim Term2 As Double = (1 / (2 * Math.PI * St() * Me.V(Z)))
            Dim L_Max As Double = (((Math.PI * OD) / 4) * ((Term1 * Term2 - 1) ^ 0.5))
            Return L_Max
        End Function

        Public Function Oval_Static_Lmax(ByVal OD As Double, ByVal Thk As Double) As Double
            ' OD·0.56·sqrt(OD/Thk). Example: OD=2 and Thk=0.008 give OD/Thk=250, sqrt ≈ 15.81, and
            ' about 17.71. A zero thickness gives Infinity.
            Dim Lst As Double = OD * 0.56 * (OD / Thk) ^ (1 / 2)
            Return Lst
        End Function

        Public Function Oval_Po(ByVal z As Double) As Double
            'Basic Wind
            Dim P As Double = (1 / 2) * Me.AirDens * Me.V(z) ^ 2
            Return P
        End Function

        Public Function Oval_Po5(ByVal z As Double) As Double
            Dim v5 As Double = V(z)
            ' Scaling the speed by 1.4 before squaring makes this 1.96 times Oval_Po. Example:
            ' 562.5 becomes 1102.5. It equals 0.5·AirDens·Oval_V5sec(z)².
            Dim P5 As Double = (1 / 2) * Me.AirDens * (1.4 * v5) ^ 2
            Return P5
        End Function

        Public Function Oval_ShellWidth() As Double
            Dim b As Double
            ' Example: Oval_d=4 and Oval_t=0.01 give sqrt(0.04) = 0.2.
            b = Math.Sqrt(Oval_d * Oval_t)
            Return b
        End Function

        ''' <summary>
        ''' Unlike Oval_fo, this takes the diameter, width, modulus and thickness as arguments
        ''' rather than from the Oval_ fields. Only the pressure comes from the object, via Oval_Po5
        ''' at z.
        ''' </summary>
        Public Function Oval_Ir(ByVal z As Double, ByVal OD As Double, ByVal br As Double, ByVal E As Double, ByVal t As Double) As Double
            Dim P5 As Double = Oval_Po5(z)
            Dim Ir As Double = ((0.06 * P5 * OD ^ 4) * (OD + 6 * br)) / (E * t)
            Return Ir
        End Function

        Public Function Oval_V5sec(ByVal z As Double) As Double
            ' Uses the same 1.4 factor as Oval_Po5, so the two stay consistent.
            Dim V5 = Me.V(z) * 1.4
            Return V5
        End Function

        ''' <summary>
        ''' Permanent and guy factors are fixed. The wind factor follows a two-by-two table:
        ''' critical and tropical give 1.6, either one alone gives 1.5, and neither gives 1.4.
        ''' </summary>
        Public Sub Setup_Partial_SF()
            Me.Partial_SF_Permanent = 1.1
            Me.Partial_SF_Guy = 1.2
            If Critical_Chimney Then
                If Tropical_Zone Then
                    Partial_SF_Wind = 1.6
                Else
                    Partial_SF_Wind = 1.5
                End If
            Else
                If Tropical_Zone Then
                    Partial_SF_Wind = 1.5
                Else
                    Partial_SF_Wind = 1.4
                End If
            End If
        End Sub

        ''' <summary>
        ''' One routine serves both load and save, with readOrWrite choosing the direction. The keys
        ''' match clsWind_CICIND10.FileIO, so both classes read and write the same lines. The last
        ''' LineIO argument here is 0, 0 and "I", while the other class passes 30, 1 and "I".
        ''' </summary>
        Public Sub FileIO(ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal readOrWrite As String)
            Try
                Dim Prefix As String = "CODES.WIND_CICIND10."
                LineIO(objSR, objSW, readOrWrite, Prefix & "VB", Me.Vb, 0)
                LineIO(objSR, objSW, readOrWrite, Prefix & "KT", Me.KT, 0)
                LineIO(objSR, objSW, readOrWrite, Prefix & "CATEGORY", Me.Category, "I")

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Registers a title row plus the VB, KT and Category entries, and stores the collection in
        ''' Me.UserInput. UserInput_GetFromForm and UserInput_SetValToForm look rows up by these
        ''' same keys, so this must run first, and a renamed key must change in all three places.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As clsUserInputCollection

            Dim _UserInput As New clsUserInputCollection
            Try
                With _UserInput
                    .Add("", CodeDesc, "", "ENGLISH", MecaUnits.Unit_None3, "TITLE", CodeDesc, "", "", Nothing, False)
                    .Add("VB", "Wind Speed", Vb, Units, MecaUnits.Unit_Velocity, "DOUBLE", "Basic 10 minute mean wind speed", "", "", Nothing, False)
                    .Add("KT", "Topographical Factor", KT, Units, MecaUnits.Unit_None3, "DOUBLE", "Topographical Factor (See 7.2.2.3)", "", "", Nothing, False)
                    Dim TerrainCats As New Collections.ArrayList
                    TerrainCats.Add("I")
                    TerrainCats.Add("II")
                    TerrainCats.Add("III")
                    Dim TerrainTT As String = "I:Sea, Lakes Or Flat Area, II: Low vegitation, isolated obstacles, III: Industrial area, suburban, forest"
                    .AddDropDown("Category", "Terrain Exposure", Category, TerrainCats, TerrainTT, "NONE", "", "")
                End With

                Me.UserInput = _UserInput
                Return _UserInput
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Assigns straight from the grid, so the values are converted from Units by GetValFromDGV
        ''' in the collection built by UserInput_Setup.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try
                Me.Vb = UserInput.GetValFromDGV("VB", Units, dgv)
                Me.KT = UserInput.GetValFromDGV("KT", Units, dgv)
                Me.Category = UserInput.GetValFromDGV("Category", Units, dgv)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Public Sub UserInput_SetValToForm(ByRef dgv As DataGridView, ByVal Units As String)
            Try
                UserInput.SetValToDGV("VB", Me.Vb, Units, dgv)
                UserInput.SetValToDGV("KT", Me.KT, Units, dgv)
                UserInput.SetValToDGV("Category", Me.Category, Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Returns a new RichTextBox with three 12-point left-aligned lines, the last taken from
        ''' Ki() at call time.
        ''' </summary>
        Public Function RTBinputs(ByVal Units As String) As RichTextBox

            Dim MyRTB As New RichTextBox

            Try
                RTB_Norm_Line_Units(MyRTB, "   Basic Wind Speed " & "(10 minute mean)", Vb, MecaUnits.Unit_Velocity, Units, FontStyle.Regular, 12.0F, HorizontalAlignment.Left)
                RTB_Norm_Line_Units(MyRTB, "   Topographic Factor " & "(Ref Para 7.2.2.3)", KT, MecaUnits.Unit_None2, Units, FontStyle.Regular, 12.0F, HorizontalAlignment.Left)
                RTB_Norm_Line_Units(MyRTB, "   Interference Factor", Ki(), MecaUnits.Unit_None2, Units, FontStyle.Regular, 12.0F, HorizontalAlignment.Left)

                Return MyRTB
            Catch ex As Exception
                Throw ex
            End Try

        End Function

    End Class

    Partial Public Class clsWind_CICIND10

        Private _CodeName As String
        Public Property CodeName() As String
            Get
                Return _CodeName
            End Get
            Set(ByVal value As String)
                _CodeName = value
            End Set
        End Property

        Private _CodeDesc As String
        Public Property CodeDesc() As String
            Get
                Return _CodeDesc
            End Get
            Set(ByVal value As String)
                _CodeDesc = value
            End Set
        End Property

        Private _Vb As Double
        Public Property Vb() As Double
            Get
                Return _Vb
            End Get
            Set(ByVal value As Double)
                _Vb = value
            End Set
        End Property

        Private _Kt As Double
        Public Property Kt() As Double
            Get
                Return _Kt
            End Get
            Set(ByVal value As Double)
                _Kt = value
            End Set
        End Property

        Private _Category As String
        Public Property Category() As String
            Get
                Return _Category
            End Get
            Set(ByVal value As String)
                _Category = value
            End Set
        End Property

        ''' <summary>
        ''' The per-elevation lists below are plain ArrayLists of boxed values. The property setters
        ''' replace the list object outright, so a caller holding the old list no longer sees
        ''' updates.
        ''' </summary>
        Private _Z1_List As New Collections.ArrayList
        Public Property Z1_List() As Collections.ArrayList
            Get
                Return _Z1_List
            End Get
            Set(ByVal value As Collections.ArrayList)
                _Z1_List = value
            End Set
        End Property

        Private _Kz_List As New Collections.ArrayList
        Public Property Kz_List() As Collections.ArrayList
            Get
                Return _Kz_List
            End Get
            Set(ByVal value As Collections.ArrayList)
                _Kz_List = value
            End Set
        End Property

        Private _Vz_List As New Collections.ArrayList
        Public Property Vz_List() As Collections.ArrayList
            Get
                Return _Vz_List
            End Get
            Set(ByVal value As Collections.ArrayList)
                _Vz_List = value
            End Set
        End Property

        Private _wg_List As New Collections.ArrayList
        Public Property wg_List() As Collections.ArrayList
            Get
                Return _wg_List
            End Get
            Set(ByVal value As Collections.ArrayList)
                _wg_List = value
            End Set
        End Property

        Private _wm_List As New Collections.ArrayList
        Public Property wm_List() As Collections.ArrayList
            Get
                Return _wm_List
            End Get
            Set(ByVal value As Collections.ArrayList)
                _wm_List = value
            End Set
        End Property

        Private _W_List As New Collections.ArrayList
        Public Property W_List() As Collections.ArrayList
            Get
                Return _W_List
            End Get
            Set(ByVal value As Collections.ArrayList)
                _W_List = value
            End Set
        End Property

        Private _W_English_List As New Collections.ArrayList
        Public Property W_English_List() As Collections.ArrayList
            Get
                Return _W_English_List
            End Get
            Set(ByVal value As Collections.ArrayList)
                _W_English_List = value
            End Set
        End Property

        Private _Wload_List As New Collections.ArrayList

        Private _wg5_list As New Collections.ArrayList
        Public Property wg5_list() As Collections.ArrayList
            Get
                Return _wg5_list
            End Get
            Set(ByVal value As Collections.ArrayList)
                _wg5_list = value
            End Set
        End Property

        Private _wm5_list As New Collections.ArrayList
        Public Property wm5_list() As Collections.ArrayList
            Get
                Return _wm5_list
            End Get
            Set(ByVal value As Collections.ArrayList)
                _wm5_list = value
            End Set
        End Property

        Private _Wload5_List As New Collections.ArrayList
        Public Property Wload5_List() As Collections.ArrayList
            Get
                Return _Wload5_List
            End Get
            Set(ByVal value As Collections.ArrayList)
                _Wload5_List = value
            End Set
        End Property

        Private _WindLoads As New MembJointLoads.clsMembJointLoad_Collection
        Public Property WindLoads() As MembJointLoads.clsMembJointLoad_Collection
            Get
                Return _WindLoads
            End Get
            Set(ByVal value As MembJointLoads.clsMembJointLoad_Collection)
                _WindLoads = value
            End Set
        End Property

        Private _UserInput As New clsUserInputCollection
        Public Property UserInput() As clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(ByVal value As clsUserInputCollection)
                _UserInput = value
            End Set
        End Property

        Private _RefElevs As New Meca_RefElevs.clsRefElevs
        Public Property RefElevs() As Meca_RefElevs.clsRefElevs
            Get
                Return _RefElevs
            End Get
            Set(ByVal value As Meca_RefElevs.clsRefElevs)
                _RefElevs = value
            End Set
        End Property

        Private _Zelevs As New Collections.ArrayList
        Public Property Zelevs() As Collections.ArrayList
            Get
                Return _Zelevs
            End Get
            Set(ByVal value As Collections.ArrayList)
                _Zelevs = value
            End Set
        End Property

        Private _EffWindArea As New Collections.ArrayList
        Public Property EffWindArea() As Collections.ArrayList
            Get
                Return _EffWindArea
            End Get
            Set(ByVal value As Collections.ArrayList)
                _EffWindArea = value
            End Set
        End Property

        Private _Zelevs_ft As New Collections.ArrayList
        Public Property Zelevs_ft() As Collections.ArrayList
            Get
                Return _Zelevs_ft
            End Get
            Set(ByVal value As Collections.ArrayList)
                _Zelevs_ft = value
            End Set
        End Property

        Private _FEA As New Meca_RisFEA.clsRisFEA
        Public Property FEA() As Meca_RisFEA.clsRisFEA
            Get
                Return _FEA
            End Get
            Set(ByVal value As Meca_RisFEA.clsRisFEA)
                _FEA = value
            End Set
        End Property

        Private _DampCriteria As New Damp_Criteria_Module.clsDamp_Criteria
        Public Property DampCriteria() As Damp_Criteria_Module.clsDamp_Criteria
            Get
                Return _DampCriteria
            End Get
            Set(ByVal value As Damp_Criteria_Module.clsDamp_Criteria)
                _DampCriteria = value
            End Set
        End Property

        Private _h_List As New Collections.ArrayList
        Public Property h_list() As Collections.ArrayList
            Get
                Return _h_List
            End Get
            Set(ByVal value As Collections.ArrayList)
                _h_List = value
            End Set
        End Property

        Private _TotLoad_list As New Collections.ArrayList
        Public Property TotLoad_List() As Collections.ArrayList
            Get
                Return _TotLoad_list
            End Get
            Set(ByVal value As Collections.ArrayList)
                _TotLoad_list = value
            End Set
        End Property

        ''' <summary>
        ''' A new clsWindConversion is built on every read from the current Vb. Later Vb changes
        ''' show up, but edits to a returned object are not kept.
        ''' </summary>
        Public ReadOnly Property Basis As Meca_WindConversion.clsWindConversion
            Get
                Dim BasisWind As New Meca_WindConversion.clsWindConversion
                BasisWind.SetAll("CICIND 2010", Vb, 600.0, 50.0, True)
                '*** 50 years mean recurrence
                Return BasisWind
            End Get
        End Property

        Private _WindPress As New Collections.ArrayList
        Public Property WindPress() As Collections.ArrayList
            Get
                Return _WindPress
            End Get
            Set(ByVal value As Collections.ArrayList)
                _WindPress = value
            End Set
        End Property

        ''' <summary>
        ''' These defaults match the default arguments that FileIO passes to LineIO for the same
        ''' keys.
        ''' </summary>
        Public Sub New()
            Me.Vb = 30
            Me.Kt = 1
            Me.Category = "I"
        End Sub

        Public Sub FileIO(ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal readOrWrite As String)
            Try
                LineIO(objSR, objSW, readOrWrite, "CODES.WIND_CICIND10." & "VB", Me.Vb, 30)
                LineIO(objSR, objSW, readOrWrite, "CODES.WIND_CICIND10." & "KT", Me.Kt, 1)
                LineIO(objSR, objSW, readOrWrite, "CODES.WIND_CICIND10." & "CATEGORY", Me.Category, "I")

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Vb is always registered as METRIC whatever Units is. UserInput_GetFromForm,
        ''' UserInput_SetValToForm and RTBinputs likewise pass METRIC for it, while Kt and Category
        ''' follow Units.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As clsUserInputCollection

            Dim _UserInput As New clsUserInputCollection
            Try
                With _UserInput
                    .Add("", CodeDesc, "", "ENGLISH", MecaUnits.Unit_None3, "TITLE", CodeDesc, "", "", Nothing, False)
                    .Add("Vb", "Wind Speed", Vb, "METRIC", MecaUnits.Unit_Velocity, "DOUBLE", "Basic 10 minute mean wind speed", "", "", Nothing, False)
                    .Add("Kt", "Topographical Factor", Kt, Units, MecaUnits.Unit_None3, "DOUBLE", "Topographical Factor (See 7.2.2.3)", "", "", Nothing, False)
                    Dim TerrainCats As New Collections.ArrayList
                    TerrainCats.Add("I")
                    TerrainCats.Add("II")
                    TerrainCats.Add("III")
                    Dim TerrainTT As String = "I:Sea, Lakes Or Flat Area, II: Low vegitation, isolated obstacles, III: Industrial area, suburban, forest"
                    .AddDropDown("Category", "Terrain Exposure", Category, TerrainCats, TerrainTT, "NONE", "", "")
                End With

                Me.UserInput = _UserInput
                Return _UserInput
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try
                Me.Vb = UserInput.GetValFromDGV("Vb", "METRIC", dgv)
                Me.Kt = UserInput.GetValFromDGV("Kt", Units, dgv)
                Me.Category = UserInput.GetValFromDGV("Category", Units, dgv)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Public Sub UserInput_SetValToForm(ByRef dgv As DataGridView, ByVal Units As String)
            Try
                UserInput.SetValToDGV("VB", Me.Vb, "METRIC", dgv)
                UserInput.SetValToDGV("KT", Me.Kt, Units, dgv)
                UserInput.SetValToDGV("Category", Me.Category, Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Public Function RTBinputs(ByVal Units As String) As RichTextBox

            Dim MyRTB As New RichTextBox

            Try
                ' Uses the shorter RTB_Norm_Line_Units call without font, size or alignment
                ' arguments, unlike clsCICIND10.RTBinputs.
                RTB_Norm_Line_Units(MyRTB, "   Basic Wind Speed " & "(10 minute mean)", Vb, MecaUnits.Unit_Velocity, "METRIC")
                RTB_Norm_Line_Units(MyRTB, "   Topographic Factor " & "(Ref Para 7.2.2.3)", Kt, MecaUnits.Unit_None2, Units)
                RTB_Norm_Line_Units(MyRTB, "   Interference Factor", Ki(), MecaUnits.Unit_None2, Units)

                Return MyRTB
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Maps the category to 0.13, 0.26 or 0.37. Any other value, including an unset Category,
        ''' returns 0.
        ''' </summary>
        Public Function Beta() As Double
            Dim b As Double = 0.0#
            Select Case Me.Category
                Case "I"
                    b = 0.13
                Case "II"
                    b = 0.26
                Case "III"
                    b = 0.37
            End Select
            Return b
        End Function

        Public Function Zo() As Double
            Dim Zo_val As Double = 0.0#
            Select Case Me.Category
                Case "I"
                    Zo_val = 0.01
                Case "II"
                    Zo_val = 0.05
                Case "III"
                    Zo_val = 0.3

            End Select
            Return Zo_val
        End Function

        Public Function Zmin() As Double
            Dim Zmin_val As Double = 8.0#
            Select Case Me.Category
                Case "I"
                    Zmin_val = 2.0#
                Case "II"
                    Zmin_val = 4.0#
                Case "III"
                    Zmin_val = 8.0#
                Case Else
                    Zmin_val = 8.0#
            End Select
            Return Zmin_val
        End Function

        Public Function a() As Double
            Dim Zmin As Double = 0.0#
            Select Case Me.Category
                Case "I"
                    Zmin = 1.18
                Case "II"
                    Zmin = 1.0
                Case "III"
                    Zmin = 0.77

            End Select
            Return Zmin
        End Function

        Public Function b() As Double
            Dim Zmin As Double = 0.0#
            Select Case Me.Category
                Case "I"
                    Zmin = 0.12
                Case "II"
                    Zmin = 0.16
                Case "III"
                    Zmin = 0.22

            End Select
            Return Zmin
        End Function
    End Class

End Module
