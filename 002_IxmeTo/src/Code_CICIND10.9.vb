' Holds the CICIND vortex-shedding check for a stack modelled as riser elements, plus a field copy
' for the stress settings class. clsVortex_CICIND10 keeps a few user settings (arrangement,
' spacing, custom Strouhal number, formulation flag, mode count), which FileIO persists and the
' user-input methods show and read back. Setup_Lists must run first: it copies elevations, mode
' shape, diameter, thickness, yield, inertia and mass per element from FEA and DynMode into
' parallel lists. The calculation functions read those lists plus Wind and DampCriteria and
' recompute their whole chain on every call, from St and Vcr through Can, Kan, Scn, c1n and c2n up
' to the deflections yn and forces Force_n.
Imports Bluebit.MatrixLibrary
Imports MecaLibrary
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.Riser_Elements
Imports System.IO
Imports MecaLibrary.MembJointLoads


Partial Public Module Code_CICIND10

    Partial Public Class clsStress_CICIND10

        ''' <summary>
        ''' Builds a new stress settings object and copies only the three fields set below; any
        ''' other state of the new instance keeps its constructor defaults.
        ''' </summary>
        Friend Function Clone() As clsStress_CICIND10
            Clone = New clsStress_CICIND10

            With Clone
                .CriticalChimney = CriticalChimney
                .TropicalZone = TropicalZone
                .Modified_Ir = Modified_Ir
            End With

        End Function

    End Class

    Partial Public Class clsVortex_CICIND10

#Region "Variables, etc"

        ' General variables needed for the subroutine
        Private _CodeName As String             ' Name of the code, used for storing the data consistently in the database and moving between the forms
        ''' <summary>
        ''' Text shown for the code in the selector; UserInput_Setup uses it for the title row.
        ''' </summary>
        Private _CodeDesc As String             ' Name of the code, used for displaying in the dropdown menu selector
        ''' <summary>
        ''' One of "Single", "Group" or "Custom"; St picks its formula from this value.
        ''' </summary>
        Private _VibGroup As String             ' This variable contains the setting for the vibration group.
        ''' <summary>
        ''' Centre-to-centre spacing, divided by d_avg in St to give the group spacing ratio.
        ''' </summary>
        Private _VibSpacing As Double           ' This variable contains the spacing between chimneys, 
        ''' <summary>
        ''' Strouhal number that St returns only when VibGroup is "Custom".
        ''' </summary>
        Private _Custom_S As Double             ' This variable contains the StrouhalNumber


        ''' <summary>
        ''' User flag for the full formulation; saved, loaded and edited here but not read by the
        ''' calculations in this class.
        ''' </summary>
        Private _Use_Full As Boolean
        Private _Wind As New clsWind_CICIND10
        Private _FEA As New clsRisFEA
        Private _DynMode As New clsDynMode

        Private _DampCriteria As New clsDamp_Criteria
        Private _UserInput As clsUserInputCollection  ' This variable contains the information from the user input form.
        Private _DeflCriteria As New clsDefl_Criteria


        ''' <summary>
        ''' Mode count for the analysis; saved, loaded and edited here, while the calculations use
        ''' whatever single mode DynMode holds.
        ''' </summary>
        Private _NumOfModes_Vortex As Integer

        ''' <summary>
        ''' Parallel per-element lists filled by Setup_Lists, with index i matching FEA.RisElems(i);
        ''' Zelevs holds metric elevations and is treated as running from top to bottom, so
        ''' Zelevs(i) - Zelevs(i + 1) is a positive segment length.
        ''' </summary>
        Private _Zelevs As New ArrayList
        Private _Zelevs_ft As New ArrayList
        Private _un_list As New ArrayList
        Private _d_list As New ArrayList
        Private _m_list As New ArrayList
        Private _t_list As New ArrayList
        Private _Fyt_list As New ArrayList
        Private _I_list As New ArrayList

        Private _StaticLoads As New clsMembJointLoad_Collection
        Private _FatigueLoads As New clsMembJointLoad_Collection

        Public Kao_table As New Matrix
        Public Iv_table As New Matrix
        Public Vr_table As New Matrix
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
        Public Full_Vrange As New ArrayList
        Public Full_Mz_Val As Double
        Public Full_Mz_Col As Integer
        Public Full_Mz_Row As Integer
        Public Full_yn_max_val As Double
        Public Full_yn_max_col As Integer
        Public Full_yn_max_row As Integer
        Public Rows As Integer
        Public Cols As Integer
        Public Vupr As Double
        Public Vlwr As Double
        ''' <summary>
        ''' Integer constant, not read by the methods of this class.
        ''' </summary>
        Public Const aint As Integer = 100


#End Region

#Region "Constructor"

        ''' <summary>
        ''' Sets only the three arrangement settings; FEA, DynMode and the other settings stay as
        ''' they are.
        ''' </summary>
        Public Sub SetAll(ByVal _VibGroup As String,
                       ByVal _VibSpacing As Double,
                       ByVal _Custom_S As Double)
            Me.Custom_S = _Custom_S
            Me.VibSpacing = _VibSpacing
            Me.VibGroup = _VibGroup
        End Sub

        ''' <summary>
        ''' Attaches the FEA model and the arrangement settings; the DynMode argument is not stored,
        ''' so the caller must assign the DynMode property separately before running the
        ''' calculations.
        ''' </summary>
        Public Sub SetVortex(ByVal _FEA As clsRisFEA,
                       ByVal _VibGroup As String,
                       ByVal _VibSpacing As Double,
                       ByVal _Custom_S As Double, ByVal _DynMode As clsDynMode)
            Me.FEA = _FEA
            Me.VibGroup = _VibGroup
            Me.VibSpacing = _VibSpacing
            Me.Custom_S = _Custom_S
        End Sub

        ''' <summary>
        ''' Defaults match the fallback values passed to LineIO in FileIO, so a new object and a
        ''' file missing these keys start the same way.
        ''' </summary>
        Public Sub New()
            VibGroup = "Single"
            VibSpacing = 0
            Custom_S = 0.2

            Use_Full = True
            NumOfModes_Vortex = 2
        End Sub

        ''' <summary>
        ''' Reads or writes each setting under a key that starts with "CODES.VORTEX_CICIND10.", with
        ''' ReadOrWrite choosing the direction; the final argument of each LineIO call is the
        ''' fallback value.
        ''' </summary>
        Public Sub FileIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String)

            Try
                Dim s As String = "CODES.VORTEX_CICIND10."

                LineIO(objSR, objSW, ReadOrWrite, s & "VIB_GROUP", VibGroup, "Single")
                LineIO(objSR, objSW, ReadOrWrite, s & "CUSTOM_S", Custom_S, 0.2)
                LineIO(objSR, objSW, ReadOrWrite, s & "VIB_SPACING", VibSpacing, 0)
                LineIO(objSR, objSW, ReadOrWrite, s & "USE_FULL", Use_Full, True)
                LineIO(objSR, objSW, ReadOrWrite, s & "NUMOFMODES_VORTEX", NumOfModes_Vortex, 2)


            Catch ex As Exception
                Throw ex
            End Try
        End Sub

#End Region

#Region "User Inputs"

        ''' <summary>
        ''' Builds the input rows for the current settings and stores the collection in UserInput,
        ''' which UserInput_GetFromForm reads later, so this must run before reading the form back.
        ''' </summary>
        Function UserInput_Setup(ByVal Units As String) As clsUserInputCollection

            ' Creates the variables
            UserInput_Setup = New clsUserInputCollection

            Try
                ' Lists the input variables
                With UserInput_Setup
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc)

                    ' Defines the inputs variables
                    Dim Choices As New ArrayList
                    Choices.Add("Single")
                    Choices.Add("Group")
                    Choices.Add("Custom")

                    Dim TextEntry As String = MultiLine("Single = A Single Stack",
                                                        "Group  = 2 or More Identical Steel Stacks WIthout Coupling",
                                                        "Custom = Enter a custom value for the strouhal number")

                    ' The choice shown in this drop-down decides which of the conditional rows
                    ' below appear the next time the form is built.
                    .AddDropDown("Arrange", "Stack Groups", VibGroup, Choices, TextEntry, "NONE", , CodeName & "Custom")

                    ' If that is set to group
                    If VibGroup = "Group" Then
                        .Add("Spacing", "Center to center stack spacing (Only required for Group)", VibSpacing, "METRIC", Unit_Len_Big, "DOUBLE", "The spacing Is only applicable if there Is a 'Group' of stack, otherwise ignore this input since it's not used.")
                    End If

                    ' And if the St is set to custom
                    If VibGroup = "Custom" Then
                        Dim s As String = MultiLine("If 'Custom' is selected above, then manually enter a value ",
                                        "for strouhal number.  This value could be based upon testing,",
                                        "past experience, or other tehnical papers or publications. ")

                        .Add("S", "Manually entered Strouhal Number (Only used for Custom)", Custom_S, Units, Unit_None4, "DOUBLE", s)
                    End If

                    ' The flag is offered here, but the calculations in this class do not change
                    ' with it.
                    .AddCheckbox("Full", "Use full formulations per Commentary 3", Use_Full, "If unchecked then reduced formulations per para 7.2.4 will be used, which are only applicable for mode 1")
                    .Add("Modes", "Number of Modes to consider in Vortex Shedding Analysis", NumOfModes_Vortex, Units, Unit_Integer, "INTEGER", "Enter the number of modes to consider in the vortex shedding analysis.  Generally only the 1st and maybe the 2nd modes are necessary")

                End With

                ' And retrun the output
                UserInput = UserInput_Setup
                Return UserInput_Setup

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Reads each setting back from the grid through the collection made by UserInput_Setup; it
        ''' also asks for "Spacing" and "S", which that collection only holds when VibGroup was
        ''' "Group" or "Custom".
        ''' </summary>
        Sub UserInput_GetFromForm(dgv As DataGridView, ByVal Units As String)

            Try
                VibGroup = UserInput.GetValFromDGV("Arrange", Units, dgv)
                VibSpacing = UserInput.GetValFromDGV("Spacing", Units, dgv)
                Custom_S = UserInput.GetValFromDGV("S", Units, dgv)
                Use_Full = UserInput.GetValFromDGV("Full", Units, dgv)
                NumOfModes_Vortex = UserInput.GetValFromDGV("Modes", Units, dgv)

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

#End Region

#Region "Properties"

        Public Property Use_Full As Boolean
            Get
                Return _Use_Full
            End Get
            Set(ByVal value As Boolean)
                _Use_Full = value
            End Set
        End Property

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

        Public Property VibGroup() As String
            Get
                Return _VibGroup
            End Get
            Set(ByVal value As String)
                _VibGroup = value
            End Set
        End Property

        Public Property VibSpacing() As Double           ' in meters
            Get
                Return _VibSpacing
            End Get
            Set(ByVal value As Double)
                _VibSpacing = value
            End Set
        End Property

        Public Property Custom_S() As Double
            Get
                Return _Custom_S
            End Get
            Set(ByVal value As Double)
                _Custom_S = value
            End Set
        End Property

        Public Property UserInput As clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(ByVal value As clsUserInputCollection)
                _UserInput = value
            End Set
        End Property

        Public Property Wind As clsWind_CICIND10
            Get
                Return _Wind
            End Get
            Set(ByVal value As clsWind_CICIND10)
                _Wind = value
            End Set
        End Property

        Public Property DynMode As clsDynMode
            Get
                Return _DynMode
            End Get
            Set(ByVal value As clsDynMode)
                _DynMode = value
            End Set
        End Property

        Public Property DampCriteria As clsDamp_Criteria
            Get
                Return _DampCriteria
            End Get
            Set(ByVal value As clsDamp_Criteria)
                _DampCriteria = value
            End Set
        End Property

        Public Property un_list As ArrayList
            Get
                Return _un_list
            End Get
            Set(ByVal value As ArrayList)
                _un_list = value
            End Set
        End Property

        Public Property d_list As ArrayList
            Get
                Return _d_list
            End Get
            Set(ByVal value As ArrayList)
                _d_list = value
            End Set
        End Property

        Public Property m_list As ArrayList
            Get
                Return _m_list
            End Get
            Set(ByVal value As ArrayList)
                _m_list = value
            End Set
        End Property

        Public Property t_list As ArrayList
            Get
                Return _t_list
            End Get
            Set(ByVal value As ArrayList)
                _t_list = value
            End Set
        End Property

        Public Property Zelevs As ArrayList
            Get
                Return _Zelevs
            End Get
            Set(ByVal value As ArrayList)
                _Zelevs = value
            End Set
        End Property

        Public Property Zelevs_ft As ArrayList
            Get
                Return _Zelevs_ft
            End Get
            Set(ByVal value As ArrayList)
                _Zelevs_ft = value
            End Set
        End Property

        Public Property Fyt_list As ArrayList
            Get
                Return _Fyt_list
            End Get
            Set(ByVal value As ArrayList)
                _Fyt_list = value
            End Set
        End Property

        Public Property I_List As ArrayList
            Get
                Return _I_list
            End Get
            Set(ByVal value As ArrayList)
                _I_list = value
            End Set
        End Property

        Public Property StaticLoads As clsMembJointLoad_Collection
            Get
                Return _StaticLoads
            End Get
            Set(ByVal value As clsMembJointLoad_Collection)
                _StaticLoads = value
            End Set
        End Property

        Public Property FatigueLoads As clsMembJointLoad_Collection
            Get
                Return _FatigueLoads
            End Get
            Set(ByVal value As clsMembJointLoad_Collection)
                _FatigueLoads = value
            End Set
        End Property


        Public Property FEA As clsRisFEA
            Get
                Return _FEA
            End Get
            Set(ByVal value As clsRisFEA)
                _FEA = value
            End Set
        End Property

        Public Property DeflCriteria As clsDefl_Criteria
            Get
                Return _DeflCriteria
            End Get
            Set(ByVal value As clsDefl_Criteria)
                _DeflCriteria = value
            End Set
        End Property

        Public Property NumOfModes_Vortex As Integer
            Get
                Return _NumOfModes_Vortex
            End Get
            Set(ByVal value As Integer)
                _NumOfModes_Vortex = value
            End Set
        End Property
#End Region

#Region "Intermediate Values"

        ''' <summary>
        ''' Strouhal number, chosen by VibGroup; any other value leaves the function at its default
        ''' of 0.
        ''' </summary>
        Public Function St() As Double


            If MatchStr(VibGroup, "SINGLE") Then
                St = 0.2
            ElseIf MatchStr(VibGroup, "Group") Then
                ' Spacing ratio s/d, kept as Single; for example a spacing of 6 m with d_avg 2 m
                ' gives 3, which falls in the second band: 0.0016 * 3 + 0.13745 = 0.14225.
                Dim Temp2 As Single = CSng(VibSpacing / d_avg)

                If Temp2 <= 1.6 Then
                    St = 0.114
                ElseIf Temp2 > 1.6 And Temp2 <= 5 Then
                    St = 0.0016 * Temp2 + 0.13745
                ElseIf Temp2 > 5 And Temp2 <= 10 Then
                    St = 0.0062 * Temp2 + 0.1147
                ElseIf Temp2 > 10 And Temp2 <= 15 Then
                    St = 0.003 * Temp2 + 0.1463
                ElseIf Temp2 > 15 And Temp2 <= 16.6 Then
                    St = 0.0022 * Temp2 + 0.165755
                Else
                    ' Ratios above 16.6 use the single-stack value 0.2.
                    St = 0.2
                End If

            ElseIf MatchStr(VibGroup, "Custom") Then
                St = Custom_S
            End If

        End Function

        ''' <summary>
        ''' Critical wind speed fn * d / St; for example fn = 0.5 Hz, d = 2 m and St = 0.2 give 0.5
        ''' * 2 / 0.2 = 5 m/s.
        ''' </summary>
        Public Function Vcr() As Double

            Dim temp As Double = d_avg()
            Vcr = fn() * temp / St()

            Return Vcr
        End Function


#End Region

#Region "Screening Tests - Vortex Shedding"

        Private Function V(ByVal z As Double)
            Return Wind.V(z)
        End Function

        ''' <summary>
        ''' Screening limit, 1.25 times the wind speed that Wind gives at the metric stack height h.
        ''' </summary>
        Public Function Vlimit() As Double

            Vlimit = 1.25 * V(h())

        End Function


#End Region

#Region "Vortex Shedding Check - Section 2.8"

        ''' <summary>
        ''' Reynolds number at the critical speed; with Vcr = 5 m/s and d = 2 m this is 67000 * 5 *
        ''' 2 = 670000. It is recomputed each time Cln or Ka_max_n calls it.
        ''' </summary>
        Public Function Ren() As Double

            Dim d1 As Double = d_avg()

            Ren = 67000 * Vcr() * d1

            Return Ren

        End Function

        ''' <summary>
        ''' Scientific-notation text for display; LTrim removes any leading space the format adds.
        ''' </summary>
        Public Function Ren_Str() As String
            Ren_Str = LTrim(Format(Ren(), "0.00E0"))
            Return Ren_Str
        End Function

        ''' <summary>
        ''' Takes the first mode in the FEA collection as mode 1; f1 relies on this to get the
        ''' fundamental frequency.
        ''' </summary>
        Private Function DynMode1() As clsDynMode
            Return FEA.DynModes(0)
        End Function

        ''' <summary>
        ''' Must run before any integral or response function, since they all read these lists;
        ''' every value is converted to metric except t_list, which keeps the units of Thick.
        ''' </summary>
        Private Sub Setup_Lists()

            ' Sets up the lists to be used by the Iterative process.
            un_list.Clear()
            d_list.Clear()
            t_list.Clear()
            m_list.Clear()

            Zelevs.Clear()
            Zelevs_ft.Clear()

            Fyt_list.Clear()

            ' When no mode is attached, a new mode collection and mode are made, with a shape list
            ' sized to the element count, so the un_list loop below can still index by element.
            If DynMode Is Nothing Then
                FEA.DynModes = New clsDynMode_Collection
                DynMode = New clsDynMode
                DynMode.NormalizedModeShapeList = Arraylist_Create(0, FEA.RisElems.Count)

            End If


            For i = 0 To FEA.RisElems.Count - 1

                Dim R As clsRisElem = FEA.RisElems(i)

                ' Zelevs holds metric elevations for the integrals, while Zelevs_ft keeps the raw
                ' English values.
                Zelevs.Add(R.Elev * Unit_Elev.Metric_Per_English)
                Zelevs_ft.Add(R.Elev)

                ' Mode shape index i must match element i; a shape list shorter than RisElems
                ' would fail here.
                un_list.Add(DynMode.NormalizedModeShapeList(i))

                d_list.Add(R.WindOD * Unit_Len_Big.Metric_Per_English)
                t_list.Add(R.Thick(FEA.Config.Corroded))
                Fyt_list.Add(R.Fy(FEA.Config.Hot) * Unit_Stress.Metric_Per_English)
                ' I_List is not cleared at the top of this routine, unlike the other lists.
                I_List.Add(R.MomOfInertia(FEA.Config.Corroded) * Unit_Len_4.Metric_Per_English)

                ' Mass per element is averaged by the mass model over neighbouring elements in the
                ' corroded state, then converted to metric.
                Dim m1 As Double = FEA.RisMasses.Avg_Weight_of_RisElem(R, FEA.RisElems, FEA.Config.Corroded) * Unit_WtUni.Metric_Per_English
                m_list.Add(m1)

            Next


        End Sub

        ''' <summary>
        ''' Lateral lift coefficient from Ren: 0.7 up to 200000, 0.2 from 500000 up, and
        ''' Interpolate_LogLin between these limits; for example Ren 670000 gives 0.2.
        ''' </summary>
        Public Function Cln() As Double

            If Ren() <= 200000 Then
                Cln = 0.7
            ElseIf Ren() >= 500000 Then
                Cln = 0.2
            Else
                Cln = Interpolate_LogLin(200000, Ren(), 500000, 0.7, 0.2)
            End If

            Return Cln

        End Function

#End Region

#Region "Long Term Response - Section 7.1.1"

        ''' <summary>
        ''' Constant 1.0 in metric s2/m; it only scales Can.
        ''' </summary>
        Public Function Lambda() As Double
            Lambda = 1.0 ' metric s2/m
        End Function

        Private Function Iv(ByVal z As Double) As Double
            Iv = Wind.Iv(z)
        End Function

        Private Function Iv_top() As Double
            Iv_top = Iv(h())
        End Function

        ''' <summary>
        ''' Bandwidth parameter: 0.1 plus the turbulence intensity at the top, capped at 0.35, so Iv
        ''' 0.3 gives 0.35 rather than 0.4.
        ''' </summary>
        Public Function Bv() As Double
            Dim Iv1 As Double = 0.1 + Iv(h())
            If Iv1 > 0.35 Then Iv1 = 0.35
            Bv = Iv1
        End Function


        ''' <summary>
        ''' Trapezoid rule over the top-down elevations; for example u = 1.0 at 50 m and 0.8 at 40 m
        ''' add 0.5 * (1 + 0.64) * 10 = 8.2. Fewer than two elevations give 0, which would make Mon
        ''' and Can divide by zero.
        ''' </summary>
        Public Function Integral_un_squared() As Double
            Integral_un_squared = 0.0#

            For i = 0 To Zelevs.Count - 2
                Dim z1 As Double = Zelevs(i)
                Dim z2 As Double = Zelevs(i + 1)
                Dim u1 As Double = un_list(i)
                Dim u2 As Double = un_list(i + 1)
                Integral_un_squared += 0.5 * (u1 ^ 2 + u2 ^ 2) * (z1 - z2)
            Next

            Return Integral_un_squared

        End Function

        ''' <summary>
        ''' Each segment adds the average mass times the average of the squared shape values times
        ''' the segment length; the value is returned through the function name.
        ''' </summary>
        Public Function Integral_m_un_squared() As Double

            Integral_m_un_squared = 0.0#

            For i = 0 To Zelevs.Count - 2

                Dim z1 As Double = Zelevs(i)
                Dim z2 As Double = Zelevs(i + 1)
                Dim u12 As Double = un_list(i) ^ 2
                Dim u22 As Double = un_list(i + 1) ^ 2
                Dim m1 As Double = m_list(i)
                Dim m2 As Double = m_list(i + 1)

                Integral_m_un_squared += 0.5 * (m1 + m2) * (0.5 * (u12 + u22)) * (z1 - z2)

            Next


        End Function

        ''' <summary>
        ''' Modal mass per unit length, the mass-weighted mean of un squared along the height.
        ''' </summary>
        Public Function Mon() As Double
            ' Not included in the list in seciton 2.7, neither in the mainline.....but is used in section 7.2.4.4
            ' Equation 7.2.4.1-8
            Mon = Integral_m_un_squared() / Integral_un_squared()
        End Function


        Public Function AirDens() As Double

            AirDens = Wind.AirDens()

            Return AirDens
        End Function


        ''' <summary>
        ''' Aerodynamic parameter; it rises with d cubed and Cln squared and falls with St to the
        ''' fourth, so a smaller St sharply raises Can and then c2n.
        ''' </summary>
        Public Function Can() As Double

            Dim d1 As Double = d_avg()

            ' Equation 7.2
            Can = 0.000142 * AirDens() * Lambda() * d1 ^ 3 * Cln() ^ 2 / (St() ^ 4 * Mon() * Bv() * Integral_un_squared())

        End Function

        ''' <summary>
        ''' Peak aerodynamic damping parameter, 2.8 up to Ren 200000, 0.9 from 500000 up, and
        ''' interpolated between these limits.
        ''' </summary>
        Public Function Ka_max_n() As Double

            If Ren() <= 200000 Then
                Return 2.8
            ElseIf Ren() >= 500000 Then
                Ka_max_n = 0.9
            Else
                Ka_max_n = Interpolate_LogLin(200000, Ren(), 500000, 2.8, 0.9)
            End If

            Return Ka_max_n
        End Function

        ''' <summary>
        ''' Both branches give 0.25 * Ka_max_n at Iv = 0.25, so the result is continuous; for
        ''' example Iv = 0.1 gives Ka_max_n * 0.7.
        ''' </summary>
        Public Function Kan() As Double
            Dim Iv1 As Double = Wind.Iv(h())
            If Iv1 > 0.25 Then
                ' Equation 7.2.1-4
                Kan = Ka_max_n() * 0.25
            Else
                ' Equation 7.2.1-3
                Kan = Ka_max_n() * (1 - 3 * Iv1)
            End If

        End Function


        ' Partial Section 7.1.1.6
        Public Function Scn() As Double

            ' Scruton number 4 * pi * Mon * damping / (rho * d^2); the damping comes from
            ' DampCriteria for the current mode number in English units.
            Dim d1 As Double = d_avg()

            Scn = 4 * Math.PI * Mon() * DampCriteria.Calc_Bs(DynMode.ModeNum, Nothing, "ENGLISH") / (AirDens() * d1 ^ 2)

        End Function


        ' Section 7.2.4.4
        ' "Therefore an interpolation technique is presented which provides smooth variations between the coefficients…" seciton (7.2.4.4)........Eqn 
        ' Just uses existing ayln - does not have any directional dependancy.

        Public Function aln() As Double
            ' For mode 1 fn equals f1, so aln is 0.4; for higher modes it shrinks by f1 / fn. If
            ' the FEA has no modes, f1 is 0 and aln is 0.
            aln = 0.4 * f1() / fn()
        End Function

        ' Eqn 7.2.4.4-4
        Public Function c2n() As Double
            ' c2n has Can in the numerator, so it grows with the aerodynamic excitation; it is the
            ' term added under the inner square root of Sigma_yn.
            c2n = (aln() ^ 2 * Can() / Kan())
        End Function

        ' Eqn 7.2.4.4-3
        Public Function c1n() As Double

            ' c1n turns negative once Scn exceeds 4 * pi * Kan, meaning structural damping beats
            ' aerodynamic damping, and Sigma_yn then relies on c2n.
            c1n = 1 / 2 * aln() ^ 2 * (1 - Scn() / (4 * Math.PI * Kan()))

        End Function

        ' Eqn 7.2.4.1-5
        ' This equation is different than in the mainline where "1.2 * Math.Atan(.75(Scn/4*PI*Kan)^4)  -vs- 1.2 * Math.Atan(.75*(Scn/4*PI*Kan)^4)  ]
        ' in the mainline the formulas have 4*Pi in the denominator, in seciton
        ' 7.2.4.4 they have 4*Pi under the fraction, which puts it in the nominator......this is a misprint.
        Public Function Kpn() As Double


            ' Peak factor between sqrt(2) when Scn is small against 4 * pi * Kan and about sqrt(2)
            ' * (1 + 1.2 * pi / 2), roughly 4.08, when Scn is large, as the arctangent approaches
            ' pi / 2.
            Kpn = Math.Sqrt(2) * (1 + 1.2 * Math.Atan(0.75 * (Scn() / (Math.PI * 4 * Kan())) ^ 4))

        End Function

        ' Section 7.2.4.4 also provides a formula fo Sigma(yn).
        ' Normally we got this value from equation 7.2.1-6. This equation is to be used in mode 1 only. Thus in our initial mode case
        ' we do not end up calculating this value. However, there is no place with an alternate equation (7.2.4.4-5). However, there is an
        ' additional screen in the initial case which requires the value.

        Public Function yn(ByVal Index As Integer) As Double
            ' Peak deflection at element Index, scaled by the mode shape there; each call rebuilds
            ' Kpn and Sigma_yn from the full chain.
            yn = Kpn() * Sigma_yn() * un_list(Index)
        End Function

        ' section 7.2.4.4 doesn't give a direct formula, but gives recommendations how to use previsly used formula in a
        ' differnt way.... specifically, to include the 2 partial sums of 'c1n' and 'c2n' in the formula for yn instead of integer with respect to z.
        ' Eqn 7.2.4.4-5 

        Public Function Sigma_yn() As Double
            ' Standard deviation of the response, a positive root of the quadratic with
            ' coefficients c1n and c2n, scaled by d1.
            Sigma_yn = d1() * Math.Sqrt(c1n + Math.Sqrt(c1n ^ 2 + c2n))

        End Function


        ''' <summary>
        ''' Largest absolute deflection over all elements; it calls yn once per element, so it
        ''' repeats the whole chain each time.
        ''' </summary>
        Public Function yn_max() As Double
            ' This is the key factor that was revised and resulted in some significant differences in the output from the required manui

            yn_max = 0.0
            For i = 0 To Me.un_list.Count - 1
                Dim yn1 As Double = Math.Abs(yn(i))
                If yn1 > yn_max Then yn_max = yn1

            Next

        End Function

        ''' <summary>
        ''' Frequency of the mode being checked; DynMode must be set, since there is no null check
        ''' here.
        ''' </summary>
        Public Function fn() As Double
            Return DynMode.Frequency
        End Function

        Private Function f1() As Double
            If DynMode1() IsNot Nothing Then Return DynMode1.Frequency
            Return 0
        End Function


        ''' <summary>
        ''' Inertia load (2 * pi * fn)^2 * m * y at element Index; Fn_Tot_list then multiplies it by
        ''' the segment length.
        ''' </summary>
        Public Function Force_n(ByVal Index As Integer) As Double
            Force_n = (2 * Math.PI * fn()) ^ 2 * m_list(Index) * yn(Index)
        End Function

        Public Function yn_list() As ArrayList
            yn_list = New ArrayList
            For i = 0 To Me.un_list.Count - 1
                yn_list.Add(yn(i))
            Next

            Return yn_list
        End Function

        ' Same as Response
        Public Function Fn_list() As ArrayList
            Fn_list = New ArrayList
            For i = 0 To Me.un_list.Count - 1
                Fn_list.Add(Force_n(i))
            Next
            Return Fn_list

        End Function

        ' Same as resultant Force (lb)
        Public Function Fn_Tot_list() As ArrayList
            ' Returns one force per element followed by their sum, so the list has one more entry
            ' than un_list.
            Fn_Tot_list = New ArrayList

            Dim ForceList As ArrayList = Me.Fn_list()
            Dim temp As Double = 0.0
            Dim total As Double = 0

            For i = 0 To un_list.Count - 1

                Dim z_top As Double = Zelevs(i)
                Dim z_bot As Double

                ' The lowest element has no elevation below it, so its segment runs down to z = 0.
                If i = un_list.Count - 1 Then
                    z_bot = 0.0
                Else
                    z_bot = Zelevs(i + 1)
                End If

                ' Each segment load is the element's force times the height from its elevation to
                ' the next one below.
                temp = ForceList(i) * (z_top - z_bot)
                total = total + temp
                Fn_Tot_list.Add(temp)
            Next

            Fn_Tot_list.Add(total)

        End Function

        ''' <summary>
        ''' Converts every entry, including the trailing total, from metric to English force units.
        ''' </summary>
        Public Function Fn_Tot_lb_list() As ArrayList
            Fn_Tot_lb_list = New ArrayList

            Dim TotList As ArrayList = Me.Fn_Tot_list()
            Dim temp As Double = 0

            For i = 0 To TotList.Count - 1

                temp = TotList(i) * Unit_Force.English_Per_Metric
                Fn_Tot_lb_list.Add(temp)

            Next
        End Function


        ''' <summary>
        ''' Finds the element whose Zcr lies at or below its elevation and above the next one, or
        ''' with exactly equal elevation for higher modes; with no match the function returns its
        ''' default of 0.
        ''' </summary>
        Public Function Calc_Zcr_row() As Integer

            If DynMode.ModeNum = 1 Then

                ' Scans only up to Rows - 2, so the public Rows field must be set to the element
                ' count before this call.
                For j = 0 To Rows - 2
                    Dim z1 As Double = Zelevs(j)
                    Dim z2 As Double = Zelevs(j + 1)

                    If Zcr() <= z1 And Zcr() > z2 Then
                        Calc_Zcr_row = j
                        Return Calc_Zcr_row
                    End If
                Next
            Else

                ' Higher modes need an exact equality match between Zcr and a stored elevation.
                Dim Zcr As Double = Me.Zcr()
                For i = 0 To Zelevs.Count - 1
                    Dim Z As Double = Zelevs(i)
                    If Zcr = Z Then
                        Calc_Zcr_row = i
                        Return Calc_Zcr_row
                    End If
                Next
            End If

        End Function

#End Region

#Region "Max Deflection - Section 7.2.1.1"

        ''' <summary>
        ''' Critical height for the current mode, computed by Wind every time it is called.
        ''' </summary>
        Private Function Zcr() As Double
            Return Wind.Calc_Zcr(DynMode)
        End Function

#End Region

        ''' <summary>
        ''' Stack height in metric units; Vlimit, Bv, Kan and Iv_top use it as the top elevation.
        ''' </summary>
        Private Function h() As Double
            Return FEA.RisElems.StackHt * Unit_Elev.Metric_Per_English
        End Function

    End Class

End Module
