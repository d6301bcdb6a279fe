' Computes vortex-shedding response quantities for a stack, with one matrix column per factor in
' Full_F, and then fatigue quantities built on them. clsVortex_CICIND10 works as a chain of Setup_
' steps, each reading matrices filled by the one before: Setup_Full_Fac sets the column count,
' Setup_Full_Matricies sizes everything, and then the gn integral, Can, c1n, c2n, Kpn, yn, the yn
' maximum and Fn follow in that order. clsFatigue_CICIND10 holds user settings and per-point
' ArrayLists. It reads the vortex object's Full_yn and Full_Kpn to build Full_Syn, Full_San and
' Full_a, then integrates fatigue density functions over amplitude with the trapezoid rule.
Imports Bluebit.MatrixLibrary

Partial Public Module Code_CICIND10
    Partial Public Class clsVortex_CICIND10

        ''' <summary>
        ''' For each column, sums trapezoids of the squared gn values over each pair of adjacent
        ''' rows and stores the total in row 0 of Full_Integral_gn. The height step is Zelevs(row)
        ''' minus Zelevs(row + 1), so it is positive only when elevations fall as the row index
        ''' rises. Example: heights 10 and 6 with gn values 1 and 3 give 0.5*(1+9)*4 = 20. With
        ''' fewer than two rows the inner loop is skipped and the column stays 0.
        ''' </summary>
        Public Function Setup_Full_Integral_gn() As Matrix
            Dim Integral_Result As Double = 0
            For i = 0 To Cols - 1 'Look at node point on second tall first (i.e. V2)
                ' Reset per column so each column's sum starts from zero instead of carrying the
                ' previous column's total.
                Integral_Result = 0
                For row = 0 To Rows - 2 'step through stack height
                    Dim j As Double = Zelevs(row) 'Height of nth point
                    Dim k As Double = Zelevs(row + 1) 'Height of next point
                    Dim h As Double = j - k 'Height
                    Dim gn_j As Double = gn(row, i) 'Oh gawd must be able to access with a fucntion
                    Dim gn_k As Double = gn(row + 1, i)
                    Dim Integrand_Result As Double = 1 / 2 * (gn_j ^ 2 + gn_k ^ 2)
                    Integral_Result += Integrand_Result * h
                Next
                Full_Integral_gn(0, i) = Integral_Result
            Next

            Return Full_Integral_gn

        End Function

        ''' <summary>
        ''' Angular form of fn(): 2π times fn().
        ''' </summary>
        Public Function wn() As Double
            Dim Milliwn As Double = 2 * Math.PI * fn()
            Return Milliwn
        End Function

        ''' <summary>
        ''' Reads Full_Integral_gn rather than recomputing it, so Setup_Full_Integral_gn must run
        ''' first. The denominator is the same for every column; only the integral changes from
        ''' column to column.
        ''' </summary>
        Public Function Setup_Full_Can() As Matrix
            For n = 0 To Cols - 1
                Full_Can(0, n) = Lambda() * Full_Integral_gn(0, n) / (4 * (wn() ^ 3) * AirDens() * d1() * Mon() * (Integral_un_squared() ^ 2))
            Next
            Return Full_Can
        End Function


        ''' <summary>
        ''' Columns whose Full_Karn is zero or negative get 0, which also avoids dividing by Karn.
        ''' Example: aln=1, Scn=4π, Karn=2 gives 0.5*(1-0.5) = 0.25. The result goes negative when
        ''' Scn/(4π·Karn) exceeds 1 and, unlike c2n, is kept as is.
        ''' </summary>
        Public Function Setup_Full_c1n() As Matrix
            For n = 0 To Cols - 1
                If Full_Karn(0, n) <= 0 Then
                    Full_c1n(0, n) = 0
                Else
                    Full_c1n(0, n) = 0.5 * ((aln() ^ 2) * (1 - (Scn() / (4 * Math.PI * Full_Karn(0, n)))))
                End If

            Next

            Return Full_c1n
        End Function

        ''' <summary>
        ''' Uses the same Karn guard as c1n. Reads Full_Can, so Setup_Full_Can must already have run
        ''' for column kk.
        ''' </summary>
        Public Function _c2n(kk As Integer) As Double
            Dim c2n As Double
            If Full_Karn(0, kk) <= 0 Then
                c2n = 0
            Else
                c2n = ((aln() ^ 2) * Full_Can(0, kk)) / (Full_Karn(0, kk) * (d1() ^ 2))
            End If

            Return c2n
        End Function

        Public Function Setup_Full_c2n() As Matrix
            For n = 0 To Cols - 1
                Dim c2n As Double = _c2n(n)
                ' Negative values are clamped to 0. With c2n ≥ 0, the term c1n + sqrt(c1n² + c2n)
                ' in _yn is never negative, so its outer square root stays real.
                If c2n >= 0 Then
                    Full_c2n(0, n) = c2n
                Else
                    Full_c2n(0, n) = 0
                End If

            Next

            Return Full_c2n
        End Function


        ''' <summary>
        ''' The fourth power makes the atan argument non-negative, so any column with Karn &gt; 0
        ''' gets a value of at least √2, and atan's bound of π/2 caps it below √2·(1+0.6π). Columns
        ''' with Karn ≤ 0 get 0.
        ''' </summary>
        Public Function _kpn(kk As Integer) As Double
            Dim kpn As Double
            If Full_Karn(0, kk) <= 0 Then
                kpn = 0
            Else
                kpn = Math.Sqrt(2) * (1 + 1.2 * Math.Atan(0.75 * ((Scn() / (4 * Math.PI * Full_Karn(0, kk))) ^ 4)))

            End If

            Return kpn
        End Function

        Public Function Setup_Full_kpn() As Matrix

            For n = 0 To Cols - 1
                Dim kpn As Double = _kpn(n)
                Full_Kpn(0, n) = kpn
            Next

            Return Full_Kpn
        End Function


        ''' <summary>
        ''' jj picks the point in un_list and kk the column. Needs Full_c1n, Full_c2n and Full_Kpn
        ''' filled first. Example: c1n=0.25 and c2n=0 give sqrt(0.25+0.25) ≈ 0.707, which is
        ''' multiplied by un, Kpn and d1. A negative c1n with c2n=0 makes the bracket exactly 0.
        ''' </summary>
        Public Function _yn(jj As Integer, kk As Integer) As Double

            Dim Un As Double = un_list(jj)

            Dim yn0 As Double = Un * Full_Kpn(0, kk) * d1() * ((Full_c1n(0, kk) + ((Full_c1n(0, kk) ^ 2) + Full_c2n(0, kk)) ^ 0.5) ^ 0.5)


            Return yn0

        End Function


        ''' <summary>
        ''' Fills every cell of Full_yn, so un_list must hold at least Rows entries.
        ''' </summary>
        Public Function Setup_Full_yn() As Matrix

            For zs1 = 0 To Cols - 1
                For row = 0 To Rows - 1
                    Full_yn(row, zs1) = _yn(row, zs1)

                Next


            Next

            Return Full_yn
        End Function


        ''' <summary>
        ''' Scans column by column, comparing magnitudes against the current Full_yn_max_val field.
        ''' The strict &gt; keeps the first cell found among equal maxima. Full_yn_max_col recorded
        ''' here is the column _Fn reads from. The 3×1 result holds the value, then the row, then
        ''' the column.
        ''' </summary>
        Public Function Setup_Full_yn_max() As Matrix
            For i = 0 To Cols - 1
                For j = 0 To Rows - 1
                    Dim x = Math.Abs(Full_yn(j, i))
                    If x > Full_yn_max_val Then
                        Full_yn_max_val = x
                        Full_yn_max_col = i
                        Full_yn_max_row = j
                    End If
                Next
            Next

            Dim BM As New Matrix
            BM(0, 0) = Full_yn_max_val
            BM(1, 0) = Full_yn_max_row 'This is Nodal Number
            BM(2, 0) = Full_yn_max_col 'V number column number

            Return BM
        End Function


        ''' <summary>
        ''' Returns, as a Double, the last row in column kk whose magnitude exceeds the stored
        ''' Full_yn_max_val. Nothing for a Double is 0, so the result is 0 when no row exceeds it.
        ''' </summary>
        Public Function _yn_max(kk As Integer) As Double
            Dim index As Double = Nothing
            For j = 0 To Rows - 1 'Height
                Dim x = Math.Abs(Full_yn(j, kk))
                If x > Full_yn_max_val Then 'Checks row by row to see if the value in that row is greater than the max value and if it is, removes it and make max = to the value in that row
                    index = j
                End If
            Next
            index = index
            Return index
        End Function


        ''' <summary>
        ''' Takes the deflection from column Full_yn_max_col, so Setup_Full_yn_max must run before
        ''' this.
        ''' </summary>
        Public Function _Fn(jj As Integer, kk As Integer) As Double
            Dim FnVal As Double = ((2 * Math.PI * fn()) ^ 2) * m_list(jj) * Full_yn(jj, Full_yn_max_col)

            Return FnVal

        End Function

        Public Function Setup_Full_Fn() As Matrix
            For row = 0 To Rows - 1
                For col = 0 To Cols - 1
                    Full_Fn(row, col) = _Fn(row, col)
                Next
            Next
            Return Full_Fn
        End Function


        ''' <summary>
        ''' Builds whole-number speeds from 0 up to V0 inclusive. Example: V0 = 3.6 gives 0, 1, 2,
        ''' 3, and a negative V0 gives an empty list. The same list is stored in Full_Vrange and
        ''' returned.
        ''' </summary>
        Public Function Setup_Full_Vrange() As ArrayList
            Dim V0 As Double = Fat_V0()
            Dim V_arraylist As New ArrayList
            'Make a list for velocity (step 1 mph)
            For i = 0 To CSng(V0) Step 1
                V_arraylist.Add(i)
            Next
            Full_Vrange = V_arraylist
            Return V_arraylist
        End Function

        ''' <summary>
        ''' Rows comes from the point count in Zelevs and Cols from Full_F, so Setup_Full_Fac must
        ''' run before this. Per-column results are 1×Cols, per-point results are Rows×Cols, and
        ''' Full_Bz and Full_Iv are single columns.
        ''' </summary>
        Public Sub Setup_Full_Matricies()
            Rows = Zelevs.Count 'Row is the amount of points cause each point has its respective velocity for the list of Vrange that it is travelling
            Cols = Full_F.Cols
            Full_Fn.Cols = Cols
            Full_Fn.Rows = Rows
            Full_Vb.Cols = Cols
            Full_Vb.Rows = 1
            Full_V.Cols = Cols
            Full_V.Rows = Rows
            Full_Bz.Rows = Rows
            Full_Bz.Cols = 1
            Full_Vr.Cols = Cols
            Full_Vr.Rows = Rows
            Full_Iv.Cols = 1
            Full_Iv.Rows = Rows
            Full_Kao.Cols = Cols
            Full_Kao.Rows = Rows
            Full_Kan.Cols = Cols
            Full_Kan.Rows = Rows
            Full_Karn_num.Cols = Cols
            Full_Karn_num.Rows = 1
            Full_Karn_den.Cols = Cols
            Full_Karn_den.Rows = 1
            Full_Karn.Cols = Cols
            Full_Karn.Rows = 1
            Full_fs.Cols = Cols
            Full_fs.Rows = Rows
            Full_Integral_gn.Cols = Cols
            Full_Integral_gn.Rows = 1
            Full_Can.Cols = Cols
            Full_Can.Rows = 1
            Full_c1n.Cols = Cols
            Full_c1n.Rows = 1
            Full_c2n.Cols = Cols
            Full_c2n.Rows = 1
            Full_Kpn.Cols = Cols
            Full_Kpn.Rows = 1
            Full_yn.Cols = Cols
            Full_yn.Rows = Rows
            Full_Fn.Cols = Cols
            Full_Fn.Rows = Rows

        End Sub

        ''' <summary>
        ''' Fills row 0 with twelve ascending factors from 0.75 to 2.0. This count becomes Cols for
        ''' every matrix in both classes.
        ''' </summary>
        Public Function Setup_Full_Fac() As Matrix
            Dim _Cols As Integer = 12
            Full_F.Cols = _Cols

            Full_F(0, 0) = 0.75
            Full_F(0, 1) = 0.85
            Full_F(0, 2) = 0.95
            Full_F(0, 3) = 1.0
            Full_F(0, 4) = 1.05
            Full_F(0, 5) = 1.1
            Full_F(0, 6) = 1.15
            Full_F(0, 7) = 1.2
            Full_F(0, 8) = 1.4
            Full_F(0, 9) = 1.6
            Full_F(0, 10) = 1.8
            Full_F(0, 11) = 2.0
            Return Full_F
        End Function


        ''' <summary>
        ''' Only these five settings are carried into the new instance; every other member of the
        ''' copy has the value a new instance starts with.
        ''' </summary>
        Public Function Clone() As clsVortex_CICIND10

            Dim vtx As New clsVortex_CICIND10

            With vtx
                .Custom_S = Custom_S
                .VibSpacing = VibSpacing
                .VibGroup = VibGroup
                .Use_Full = Use_Full
                .NumOfModes_Vortex = NumOfModes_Vortex
            End With

            Return vtx

        End Function

    End Class
    Partial Public Class clsFatigue_CICIND10

        Private _CodeName As String
        Private _CodeDesc As String
        Private _Category As Integer
        Private _CICIND_Cat As New CICIND_Category.clsCICINDCategory_Collection
        Private _TyrsLife As Double
        Private _Partial_SF_Fatigue As Double
        Private _UserInput As MecaLibrary.MecaInput.clsUserInputCollection
        Private _FEA As New MecaLibrary.Meca_RisFEA.clsRisFEA
        Private _Vortex As New Code_CICIND10.clsVortex_CICIND10
        ''' <summary>
        ''' The per-point lists below share one index. _San and Fat_San read entries j and j-1 of
        ''' Zelevs, un_list, m_list, d_list and I_List together, so the lists must be equally long
        ''' and must cover the highest point index used.
        ''' </summary>
        Private _Zelevs As New ArrayList
        Private _Zelevs_ft As New ArrayList
        Private _un_list As New ArrayList
        Private _d_list As New ArrayList
        Private _m_list As New ArrayList
        Private _t_list As New ArrayList
        Private _Fyt_list As New ArrayList
        Private _I_list As New ArrayList
        Private _FatCat_List As New ArrayList
        Private Full_Mz As New Matrix
        Public Full_Mz_Val As Double
        Public Full_Mz_Col As Integer
        Public Full_Mz_Row As Integer
        Public Full_a As New Matrix
        Public Full_Syn As New Matrix
        Public Full_San As New Matrix
        ''' <summary>
        ''' Set in Setup_Full_Matricies: Rows is one more than Vortex.Rows, and Cols matches
        ''' Vortex.Full_F.
        ''' </summary>
        Private Cols As Integer
        Private Rows As Integer
        Private _DynMode As New MecaLibrary.Meca_FEA.clsDynMode
        ''' <summary>
        ''' Number of amplitude steps per point in Full_a; _Mfull_sub reads columns 0 to 99 of it.
        ''' </summary>
        Public Const aint As Integer = 100
        Public Const Nwo As Double = 5000000.0 'Wo in section 8.19 (pg 147)

        Public Property CICIND_Cat() As CICIND_Category.clsCICINDCategory_Collection
            Get
                Return _CICIND_Cat
            End Get

            Set(ByVal Value As CICIND_Category.clsCICINDCategory_Collection)
                _CICIND_Cat = Value
            End Set
        End Property

        Public Property CodeName() As String
            Get
                Return _CodeName
            End Get

            Set(ByVal Value As String)
                _CodeName = Value
            End Set
        End Property

        Public Property CodeDesc() As String
            Get
                Return _CodeDesc
            End Get

            Set(ByVal Value As String)
                _CodeDesc = Value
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

        Public Property TyrsLife() As Double
            Get
                Return _TyrsLife
            End Get

            Set(ByVal Value As Double)
                _TyrsLife = Value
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

        Public Property FEA() As MecaLibrary.Meca_RisFEA.clsRisFEA
            Get
                Return _FEA
            End Get

            Set(ByVal Value As MecaLibrary.Meca_RisFEA.clsRisFEA)
                _FEA = Value
            End Set
        End Property

        Public Property un_list() As ArrayList
            Get
                Return _un_list
            End Get

            Set(ByVal Value As ArrayList)
                _un_list = Value
            End Set
        End Property

        Public Property d_list() As ArrayList
            Get
                Return _d_list
            End Get

            Set(ByVal Value As ArrayList)
                _d_list = Value
            End Set
        End Property

        Public Property m_list() As ArrayList
            Get
                Return _m_list
            End Get

            Set(ByVal Value As ArrayList)
                _m_list = Value
            End Set
        End Property

        Public Property t_list() As ArrayList
            Get
                Return _t_list
            End Get

            Set(ByVal Value As ArrayList)
                _t_list = Value
            End Set
        End Property

        Public Property Zelevs() As ArrayList
            Get
                Return _Zelevs
            End Get

            Set(ByVal Value As ArrayList)
                _Zelevs = Value
            End Set
        End Property

        Public Property Zelevs_ft() As ArrayList
            Get
                Return _Zelevs_ft
            End Get

            Set(ByVal Value As ArrayList)
                _Zelevs_ft = Value
            End Set
        End Property

        Public Property Fyt_list() As ArrayList
            Get
                Return _Fyt_list
            End Get

            Set(ByVal Value As ArrayList)
                _Fyt_list = Value
            End Set
        End Property

        Public Property I_List() As ArrayList
            Get
                Return _I_list
            End Get

            Set(ByVal Value As ArrayList)
                _I_list = Value
            End Set
        End Property

        Public Property Vortex() As Code_CICIND10.clsVortex_CICIND10
            Get
                Return _Vortex
            End Get

            Set(ByVal Value As Code_CICIND10.clsVortex_CICIND10)
                _Vortex = Value
            End Set
        End Property

        Public Property Partial_SF_Fatigue() As Double
            Get
                Return _Partial_SF_Fatigue
            End Get
            Set(ByVal value As Double)
                _Partial_SF_Fatigue = value
            End Set
        End Property


        Public Property FatCat_List() As ArrayList
            Get
                Return _FatCat_List
            End Get
            Set(ByVal value As ArrayList)
                _FatCat_List = value
            End Set
        End Property

        Public Property DynMode() As MecaLibrary.Meca_FEA.clsDynMode
            Get
                Return _DynMode
            End Get

            Set(ByVal Value As MecaLibrary.Meca_FEA.clsDynMode)
                _DynMode = Value
            End Set

        End Property


        Public Sub SetAll(_Category As Integer, _Life As Double)
            TyrsLife = _Life

        End Sub


        ''' <summary>
        ''' These defaults match the fallback values passed for LIFE and PARTIAL_SF_FATIGUE in
        ''' FILEIO.
        ''' </summary>
        Public Sub New()
            Partial_SF_Fatigue = 10.0
            TyrsLife = 50.0
            CICIND_Cat = New CICIND_Category.clsCICINDCategory_Collection
        End Sub

        ''' <summary>
        ''' Builds a title row, a button keyed to CodeName &amp; "CICINDCategory", and two doubles
        ''' seeded with the current life and safety factor. The keys "Life" and "PartialSF" must
        ''' match those UserInput_GetFromForm reads back.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As MecaLibrary.MecaInput.clsUserInputCollection


            Dim tmpUI As New MecaLibrary.MecaInput.clsUserInputCollection  'Holds user input values

            Try

                With tmpUI

                    .Add("", CodeDesc, "", "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, "TITLE", CodeDesc, "", "", Nothing, False)

                    .Add("Categories", "Construction Detail Category", "", Units, MecaLibrary.MecaUnits.Unit_None3, "BUTTON", "Categories", "", CodeName & "CICINDCategory", Nothing, False)


                    .Add("Life", "Fatigue Life of Stack in Years", TyrsLife, Units, MecaLibrary.MecaUnits.Unit_Years, "DOUBLE", "", "", "", Nothing, False)
                    .Add("PartialSF", "Partial Safety Factor for Fatigue", Partial_SF_Fatigue, Units, MecaLibrary.MecaUnits.Unit_None2, "DOUBLE", "Recomended value for partial factor is 10 per Eqn 8.17", "", "", Nothing, False)
                End With

                UserInput = tmpUI
                Return tmpUI

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Needs UserInput_Setup to have run first so that UserInput holds the keyed entries.
        ''' Category is not read from the grid here.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As System.Windows.Forms.DataGridView, ByVal Units As String)

            Try
                TyrsLife = UserInput.GetValFromDGV("Life", Units, dgv)
                Partial_SF_Fatigue = UserInput.GetValFromDGV("PartialSF", Units, dgv)

            Catch ex As Exception
                Throw ex
            End Try

        End Sub


        ''' <summary>
        ''' One method serves both reading and writing, selected by READORWRITE, so the order of
        ''' these four calls fixes the file layout in both directions.
        ''' </summary>
        Public Sub FILEIO(ByVal OBJSR As System.IO.StreamReader, ByVal OBJSW As System.IO.StreamWriter, ByVal READORWRITE As String)

            Dim sPath = "CODES.FATIGUE_CICIND10."
            Try
                MecaLibrary.MecaFileIO.LineIO(OBJSR, OBJSW, READORWRITE, sPath & "CATEGORY", Category, 0)
                MecaLibrary.MecaFileIO.LineIO(OBJSR, OBJSW, READORWRITE, sPath & "LIFE", TyrsLife, 50)
                MecaLibrary.MecaFileIO.LineIO(OBJSR, OBJSW, READORWRITE, sPath & "PARTIAL_SF_FATIGUE", Partial_SF_Fatigue, 10)
                CICIND_Cat.FILEIO(OBJSR, OBJSW, READORWRITE)
            Catch ex As Exception
                Throw ex
            End Try

        End Sub

#Region "REGION ONE--- CALCULATION"
        'Height of stack corrected
        Private Function h() As Double
            ' Scales the FEA stack height by Metric_Per_English; Fat_V0 looks up the wind speed at
            ' this height.
            Dim StackHt_ft As Double = FEA.RisElems.StackHt * MecaLibrary.MecaUnits.Unit_Elev.Metric_Per_English
            Return StackHt_ft
        End Function

#Region "8.17-VORTEX SHEDDING VELOCITY RANGE"

        'Section 8.17.1
        Public Function Fat_V0() As Double
            ' One fifth of the wind speed at height h.
            Dim V0 As Double = Vortex.Wind.V(h) * 0.2
            Return V0
        End Function

        'Section 8.17.2
        Public Function Fat_V1() As Double
            Dim V1 As Double = Vortex.Vzero_Lwr(Vortex.Kao_line) * Vortex.Vcr
            Return V1
        End Function

        Public Function Fat_V2() As Double
            Dim V2 As Double = Vortex.Vzero_Upr(Vortex.Kao_line) * Vortex.Vcr
            Return V2
        End Function

        ''' <summary>
        ''' The difference of the two exponentials counts only the part of the V0-scaled
        ''' distribution lying between V1 and V2. The result is floored at 200 per year of life,
        ''' e.g. 10000 for 50 years, which also covers V1 equal to V2.
        ''' </summary>
        Public Function Fat_Nn() As Double
            Dim V0 As Double = Fat_V0()
            Dim V1 As Double = Fat_V1()
            Dim V2 As Double = Fat_V2()
            Dim Nn As Double = 31500000.0 * TyrsLife * Vortex.fn * (Math.Exp(-(V1 ^ 2) / (V0 ^ 2)) - Math.Exp(-(V2 ^ 2) / (V0 ^ 2)))
            If Nn < 200 * TyrsLife Then Nn = 200 * TyrsLife
            Return Nn
        End Function

        ''' <summary>
        ''' Two-slope log-log curve equal to FatCat·(N/w0)^r below Nwo, so Ssr equals FatCat exactly
        ''' at N = 2e6. Above Nwo the slope changes to -0.2, continuing from Swo so the curve has no
        ''' jump, and N is capped at 1e8, flattening the curve beyond that. Example, FatCat 100: 100
        ''' at 2e6, about 73.7 at 5e6, about 40.5 at 1e8.
        ''' </summary>
        Public Function Fat_Ssr(N As Double, FatCat As Double) As Double
            Dim Ssr As Double
            Dim w0 As Double = 2000000
            Dim r As Double = -1 / 3 'slope of fig 8.8
            Dim logw0 As Double = Math.Log10(FatCat) - r * Math.Log10(w0)
            ' This local holds the same value as the class constant Nwo.
            Dim Nwo As Double = 5000000
            Dim Swo As Double = (Nwo ^ r) * (10 ^ logw0)
            ' At N exactly equal to Nwo both branches give Swo. Capping N changes only this ByVal
            ' copy, not the caller's value.
            If N >= Nwo Then
                Dim r2 As Double = -0.2 'slope of fig 8.8
                If N > 100000000 Then
                    N = 100000000
                End If
                Dim logSwo As Double = Math.Log10(Swo) - r2 * Math.Log10(Nwo)
                Ssr = (N ^ r2) * (10 ^ logSwo)
            Else
                Ssr = (N ^ r) * (10 ^ logw0)
            End If
            Return Ssr
        End Function

        'Nn Range of 200-50000 for Cat 5
        Public Function Fat_Awo(Nwo As Double, FatCat As Double) As Double
            ' Half the stress range at the given cycle count; e.g. FatCat 100 with Nwo gives about
            ' 36.8.
            Dim Awo As Double = 0.5 * Fat_Ssr(Nwo, FatCat)
            Return Awo
        End Function
        'find Amin by replacing N with 10^8
        Public Function Fat_Amin(FatCat As Double) As Double
            ' Because Fat_Ssr caps N at 1e8, this is the smallest half-range the curve gives,
            ' about 20.3 for FatCat 100.
            Dim Amin As Double = 0.5 * Fat_Ssr(100000000, FatCat)
            Return Amin
        End Function

        ''' <summary>
        ''' The switch is strict, so exactly 5e6 cycles still gives 3.
        ''' </summary>
        Public Function Fat_K(N As Integer) As Double
            Dim Nwo As Integer = 5000000
            If N > Nwo Then
                Fat_K = 5
            Else
                Fat_K = 3
            End If
            Return Fat_K
        End Function

        ''' <summary>
        ''' The step is a hundredth of the gap between Amin and yt, so the loop yields about 101
        ''' values from Amin to yt. Fat_f and Fat_Mn read indices 0 to 99 of this list.
        ''' </summary>
        Public Function Fat_a_list(zi As Integer) As ArrayList

            Dim FatCat As Double = Category
            Dim yt As Double = Fyt_list.Item(zi)
            Dim Amin As Double = Fat_Amin(FatCat)
            Dim da As Double = (yt - Amin) / 100
            Dim index As Integer = 0
            Dim LiVi_a As New ArrayList

            For i = Amin To yt Step da
                LiVi_a.Add(i)

            Next
            Return LiVi_a

        End Function


        Public Function _San(ii As Integer, kk As Integer) As Double

            'given Zi do the sum over j=1 to i

            Dim numrows As Integer = Zelevs.Count - 1
            Dim Si As Double
            If ii = 0 Then
                Si = 0
            Else

                Dim EiI, C, S1n As Double
                EiI = I_List(ii)
                C = (Full_Syn(0, kk) * ((2 * Math.PI * Vortex.fn) ^ 2)) / (2 * EiI) 'constant
                S1n = 0


                For j = ii To 1 Step -1

                    Dim mi As Double = m_list(j)
                    Dim mi_1 As Double = m_list(j - 1)
                    Dim di As Double = d_list(ii)
                    Dim uni As Double = un_list(j)
                    Dim uni_1 As Double = un_list(j - 1)
                    Dim Yi As Double = Zelevs(j)
                    Dim Yi_1 As Double = Zelevs(j - 1)
                    Dim Zi As Double = Zelevs(ii)

                    S1n += 0.5 * ((mi * uni * (Yi - Zi)) + (mi_1 * uni_1 * (Yi_1 - Zi))) * (Yi_1 - Yi) * di   'full width integration

                Next

                ' Divides by 1e6, the same scale Fat_San_List applies to Fat_San.
                Si = C * S1n / 1000000
            End If
            Return Si
        End Function


        Public Function Setup_Full_San() As Matrix

            ' Every row reads the lists at index row, so each per-point list needs at least Rows
            ' entries.
            Full_San.Resize(Rows, Cols)
            For row = 0 To Rows - 1
                For col = 0 To Cols - 1
                    Full_San(row, col) = _San(row, col)
                Next
            Next

            Return Full_San
        End Function

        ''' <summary>
        ''' Uses only row 0. A column whose Kpn·un product is zero is set to 0 rather than divided.
        ''' </summary>
        Public Function Setup_Full_Syn() As Matrix

            For n = 0 To Cols - 1
                Dim row As Integer = 0                        'Row zero because soely looking at one point. Which point? doesn't really matter becaue the max governs
                Dim un As Double = un_list(row)
                If (Vortex.Full_Kpn(0, n) * un) = 0 Then
                    Full_Syn(row, n) = 0
                Else
                    Full_Syn(row, n) = Vortex.Full_yn(row, n) / (Vortex.Full_Kpn(0, n) * un)
                End If
                If row = Vortex.Full_yn.Rows - 1 Then Full_Syn(row, n) = Full_Syn(row - 1, n)
            Next

            Return Full_Syn
        End Function

        Public Sub Setup_Full_Matricies()

            ' Reads the vortex object's row count and Full_F, so the vortex matrices must be set
            ' up first. Full_a is sized separately in Setup_Full_a.
            Rows = Vortex.Rows + 1
            Cols = Vortex.Full_F.Cols

            Full_Syn.Cols = Cols
            Full_Syn.Rows = 1
            Full_San.Cols = Cols
            Full_San.Rows = Rows
            Full_Mz.Cols = Cols
            Full_Mz.Rows = Rows
        End Sub

        Public Function Setup_Full_Mz() As Matrix

            ' Each value is _Mfull scaled by the partial safety factor, except row 0.
            For n = 0 To Cols - 1
                For row = 0 To Rows - 1
                    If row = 0 Then 'done to remove the error of no Mfull at the first point
                        Full_Mz(row, n) = 0
                    Else
                        Full_Mz(row, n) = (Partial_SF_Fatigue * _Mfull(row, n))
                    End If

                Next
            Next

            Return Full_Mz

        End Function

        Public Function Setup_Full_Mz_max() As Double

            ' The running maximum starts at 0, so only positive moments count. If none is positive
            ' the result is 0 and Full_Mz_Col and Full_Mz_Row keep their earlier values. Ties keep
            ' the first cell in column-by-column order.
            Full_Mz_Val = 0

            For j = 0 To Full_Mz.Cols - 1
                For i = 0 To Full_Mz.Rows - 1 'cycles through a particular Velocity column
                    If Full_Mz(i, j) > Full_Mz_Val Then
                        Full_Mz_Val = Full_Mz(i, j) 'reads the val at row i column j
                        Full_Mz_Col = j 'locates the column
                        Full_Mz_Row = i
                    End If
                Next
            Next


            Return Full_Mz_Val

        End Function

#End Region
#Region "8.19- Stress Reversals caused by vortex shedding`"
        'Chapter 8.19 = Figure out the mean number of stress reversals

        'Section 2
        'Figure 8.202 and equations 8.63-8.65
        Public Function Fat_f(i As Integer, Zi As Integer) As Double
            ' The shape a/σ²·exp(−a²/2σ²) is a Rayleigh density in amplitude a, weighted by
            ' (a/Awo)^F, where F is 5 below Awo and 3 otherwise. Each call rebuilds the amplitude
            ' list and recomputes Fat_San for point Zi. Point 0, whose Fat_San is 0, returns 0.
            Dim yt As Double = Fyt_list.Item(Zi)
            Dim FatCat As Double = Category
            Dim F As Double
            Dim LiVi_a As Double = Fat_a_list(Zi).Item(i)
            Dim Awo As Double = Fat_Awo(Nwo, FatCat)
            Dim Sigma_San As Double = Math.Abs(Fat_San(Zi)) / 1000000 'Since the values are going to be in Pa, turn to MPa
            If Fat_San(Zi) = 0 Then Return 0
            If LiVi_a < Fat_Awo(Nwo, FatCat) Then
                If LiVi_a < 10000000 Then
                    F = 5
                Else
                    F = 5
                End If
            Else
                F = 3
            End If

            Dim part1 As Double = (0.0000002 * ((LiVi_a / Awo) ^ F)) * (LiVi_a / (Sigma_San ^ 2))
            Dim part2 As Double = Math.Exp(-(LiVi_a ^ 2) / (2 * (Sigma_San ^ 2)))
            Dim fi As Double = part1 * part2

            Return fi

        End Function
        'Eqn 8.65
        Public Function Fat_f_list(ByVal Zi As Integer) As ArrayList
            ' Produces 100 densities, so Fat_a_list must yield at least 100 amplitudes for point
            ' Zi.
            Dim f_arraylist As New ArrayList
            For i = 0 To 99
                f_arraylist.Add(Fat_f(i, Zi))
            Next
            Return f_arraylist
        End Function
        'Section 3 Equation 8.60 Figure 8.21
        'Figure 8.21 Integral form eqn 8.60
        Public Function Fat_Mn(ByVal Zi As Integer) As Double
            Dim Mn As Double = 0
            Dim LiVi_a As ArrayList = Fat_a_list(Zi) 'calling Fat_f along with Fat_a to create a function in respect to "a" as requested at 8.60
            Dim f As ArrayList = Fat_f_list(Zi) 'these are for i = index1 and i = index2(the one above aka the next one in the matrix) and need to be done in a loop for i=0 to i = 99 bc that is the size 

            Dim Nn As Double = Fat_Nn() 'Number of cycles over the life

            For i = 0 To 98
                Dim ai As Double = LiVi_a.Item(i)
                Dim ai_1 As Double = LiVi_a.Item(i + 1)
                Dim fi As Double = f.Item(i)
                Dim fi_1 As Double = f.Item(i + 1)
                Mn += Nn * 0.5 * (fi + fi_1) * (ai_1 - ai) 'Implementing 8.60 with Sigma_z taken off
            Next
            Return Mn

        End Function

        'Best to make a list of mn so i can just go get values from list instead of running algorithm for wach value
        Public Function Fat_Mn_List() As ArrayList
            Dim mn_arraylist As New ArrayList
            For i = 0 To un_list.Count - 1
                mn_arraylist.Add(Fat_Mn(i) * Partial_SF_Fatigue) '8.17
            Next
            Return mn_arraylist
        End Function
        ''' <summary>
        ''' Same segment trapezoid as _San, but the diameter and stiffness come from each segment j
        ''' rather than from point i. The result is not divided by 1e6 here; Fat_f and Fat_San_List
        ''' do that. At j = i the (Yi − Yii) term is zero.
        ''' </summary>
        Public Function Fat_San(i As Integer) As Double
            Dim San As Double = 0 'Which equation to use Sigma sub n (8.57)or Sn (8.61)
            If i = 0 Then
                Return 0
            End If
            For j = i To 1 Step -1 'iterate from point i down to the base

                Dim Yi_1 As Double = Zelevs.Item(j - 1) 'below
                Dim Yi As Double = Zelevs.Item(j) 'next
                Dim Yii As Double = Zelevs.Item(i)
                Dim uni_1 As Double = un_list.Item(j - 1) 'below
                Dim uni As Double = un_list.Item(j) 'next
                Dim mi_1 As Double = m_list.Item(j - 1) 'mass -1
                Dim mi As Double = m_list.Item(j) 'mass 
                Dim Di As Double = d_list.Item(j)
                Dim Ii As Double = I_List.Item(j)

                San += 0.5 * ((mi_1 * uni_1 * (Yi_1 - Yii)) + (mi * uni * (Yi - Yii))) * (Yi_1 - Yi) * Di / (2 * Ii)

            Next
            San = San * Vortex.Sigma_yn() * ((2 * Math.PI * Vortex.fn) ^ 2)
            Return San
        End Function

        Public Function Fat_San_List() As ArrayList
            Dim San_arraylist As New ArrayList
            ' Magnitudes only, scaled by 1e6 to match _San.
            For i = 0 To un_list.Count - 1
                San_arraylist.Add(Math.Abs(Fat_San(i)) / 1000000)
            Next
            Return San_arraylist
        End Function

        'Same as the one above but broken out of integration for ease of readibility and debugging
        '_f can be used for any point along the verticil stack so all data can be extracted for any point on the stack at any particular velocity and stress cycle
        Public Function _f(i As Integer, zi As Integer, V As Integer) As Double
            'Returns fi (see eql 8.64 and substituting in for eql 8.65)

            Dim FatCat As Double = Category

            Dim Awo As Double = Fat_Awo(Nwo, FatCat)

            Dim Livi_a As Double = Full_a(zi, i)

            If Full_San(zi, V) = 0 Then Return 0


            'Specifying the form of F so that i can be resolved
            Dim F As Double
            If Livi_a < Awo Then
                If Full_a(zi, Livi_a) < 10 Then
                    F = 5
                Else
                    F = 5
                End If
            Else
                F = 3
            End If

            Dim S_sn As Double = Full_San(zi, V)

            Dim part_1 As Double = (0.0000002 * ((Livi_a / Awo) ^ F)) * (Livi_a / (S_sn ^ 2))

            Dim part_2 As Double = Math.Exp(-(Livi_a ^ 2) / (2 * (S_sn ^ 2)))

            Dim fi As Double = part_1 * part_2

            Return fi


        End Function

        'Next step M. eq 8.35
        ' 8.16 spreadsheet, effectively a moment proportional to that which exists in mode one at the position of maximum response
        Public Function _Mfull_sub(zi As Integer, kk As Integer) As Double 'zi is the point on the stack, kk the velocity column
            ' returns the integral in respect to "a" of _f (equation 8.39) 
            Dim Mfull As Double = 0
            Dim f As New Matrix 'list of _f values for one height and velocity
            f.Resize(99, Cols)
            f.Rows = 99
            f.Cols = 1
            For i = 0 To 98
                f(i, 0) = _f(i, zi, kk) 'only one height and velocity go into _f, so a single column is used

            Next

            For i = 0 To 98
                Dim fi As Double = _f(i, zi, kk)
                Dim fi_1 As Double = _f(i + 1, zi, kk)
                Dim ai As Double = Full_a(zi, i)
                Dim ai_1 As Double = Full_a(zi, i + 1)
                Mfull += 0.5 * (fi + fi_1) * (ai_1 - ai) 'Equation 8.61 using the trapazoid rule
            Next

            Return Mfull

        End Function


        ''' <summary>
        ''' Each row runs from Amin in 100 equal steps toward that row's Fyt_list value without
        ''' reaching it. Example: Amin 20 and yt 120 give 20, 21, …, 119. Amin depends only on
        ''' Category, so it is the same for every row.
        ''' </summary>
        Public Function Setup_Full_a() As Matrix
            Full_a.Resize(Rows, aint)

            For row = 0 To Rows - 1
                Dim ytfloat As Single = Fyt_list(row)
                Dim Amin = Fat_Amin(Category)
                Dim da As Double = (ytfloat - Amin) / 100
                For j = 0 To aint - 1
                    Full_a(row, j) = Amin + (da * j)
                Next
            Next

            Return Full_a
        End Function

#End Region
#End Region

    End Class

End Module
