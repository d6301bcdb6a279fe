' Holds the wind-load settings for a cylindrical stack and computes its force coefficient and
' slenderness. Defaults seeds the settings, the FileIO overloads persist them, and a grid form
' edits them. UserInput_Setup builds and stores the input collection, and UserInput_GetFromForm
' later reads the edited values back from that same collection by key, so Setup must run first.
' Calc_Cf ties the calculations together: it clones the stack elements into the shared _FEA
' object, takes the slenderness from Calc_Lambda, turns it into a factor with Calc_Pl, gets the
' base coefficient from Calc_Cfo, and multiplies the last two.
Option Explicit On
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Graphics
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.MembJointLoads
Imports MecaLibrary.MecaCurve
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaMaterial
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.Meca_SimFlowProperties
Imports MecaLibrary.Meca_WindConversion
Imports IxmeTo.Code_General_Module
Imports System.ComponentModel
Imports MecaLibrary
Imports MecaLibrary.Meca_RisFEA
Imports System.IO
Imports Damp_Criteria_Module
Partial Public Module Code_Euro

#Region "Load Calc & Output Grouping"

    ''' <summary>
    ''' These labels are plain strings, so any comparison against them has to match the exact text,
    ''' including case and spacing.
    ''' </summary>
    Public Const VortexResult_Pass As String = "Pass"
    Public Const VortexResult_Fail As String = "Fail"
    Public Const VortexResult_NotReqd As String = "Not Required"
    Public Const Shape_Type1 As String = "Type 1"
    Public Const Shape_Type2 As String = "Type 2"

#End Region

    Partial Public Class clsWind_Euro
#Region "Properties"

        Private _UserInput As MecaLibrary.MecaInput.clsUserInputCollection
        Private _CodeName As String
        Private _CodeDesc As String

        Private _Vbo As Double 'Basic wind velocity Vb0 for terrain cat II from National Annex in m/s
        Private _Cdir As Double 'Canada code wind direction factor
        Private _Cseason As Double ' Canada code season factor
        Private _Ki As Double 'Terrain Factor
        Private _K As Double 'surface roughness in meters
        ''' <summary>
        ''' Starts as "0", the first entry of the Terrain drop-down built by UserInput_Setup. The
        ''' value "Custom" is the one that makes CustomZo and CustomZmin count.
        ''' </summary>
        Private _Terrain As String = "0" 'Terrain category
        ''' <summary>
        ''' CustomZo and CustomZmin are only kept for a Custom terrain. UserInput_GetFromForm sets
        ''' both to 0 for any other category.
        ''' </summary>
        Private _CustomZo As Double
        Private _CustomZmin As Double
        ''' <summary>
        ''' Kept index-aligned with _Co. Defaults leaves exactly one entry in each list: the stack
        ''' height scaled by 0.304801, paired with a Co of 1.
        ''' </summary>
        Private _Co_Elev As New System.Collections.ArrayList 'Elevation over which Co Is valid
        Private _Co As New System.Collections.ArrayList 'List of Co values defined at Co_Elev
        Private _CoValues As String = "CoValues"
        ''' <summary>
        ''' Calc_Cf replaces the element collection inside this object with a clone of its argument.
        ''' h and Defaults read the stack height from here, so they see whatever stack was last
        ''' passed to Calc_Cf.
        ''' </summary>
        Private _FEA As New clsRisFEA
        Private _DynMode As New MecaLibrary.Meca_FEA.clsDynMode
        Private _DampCriteria As New clsDamp_Criteria


        Private _Units As String

        Private _WindLoads As New clsMembJointLoad_Collection
        Private _WindPress As New System.Collections.ArrayList
        Private _Altitude As Double 'altitude in meters

        ''' <summary>
        ''' Vbo is also the speed handed to clsWindConversion by Basis. A Vbo of zero or less
        ''' together with Cdir = 0 makes UserInput_Setup reset every setting to its default.
        ''' </summary>
        Public Property Vbo() As Double
            Get
                Return _Vbo
            End Get
            Set(ByVal value As Double)
                _Vbo = value
            End Set
        End Property

        Public Property Cdir() As Double
            Get
                Return _Cdir
            End Get
            Set(ByVal value As Double)
                _Cdir = value
            End Set
        End Property

        Public Property Cseason() As Double
            Get
                Return _Cseason
            End Get
            Set(ByVal value As Double)
                _Cseason = value
            End Set
        End Property

        Public Property Ki() As Double
            Get
                Return _Ki
            End Get
            Set(ByVal value As Double)
                _Ki = value
            End Set
        End Property

        Public Property k() As Double
            Get
                Return _K
            End Get
            Set(ByVal value As Double)
                _K = value
            End Set
        End Property

        Public Property Terrain() As String
            Get
                Return _Terrain
            End Get
            Set(ByVal value As String)
                _Terrain = value
            End Set
        End Property

        Public Property CustomZo() As Double
            Get
                Return _CustomZo
            End Get
            Set(ByVal value As Double)
                _CustomZo = value
            End Set
        End Property

        Public Property CustomZmin() As Double
            Get
                Return _CustomZmin
            End Get
            Set(ByVal value As Double)
                _CustomZmin = value
            End Set
        End Property

        ''' <summary>
        ''' The setter stores the caller's list reference rather than a copy, so later changes
        ''' through either reference are seen by both.
        ''' </summary>
        Public Property Co_Elev() As System.Collections.ArrayList
            Get
                Return _Co_Elev
            End Get
            Set(ByVal value As System.Collections.ArrayList)
                _Co_Elev = value
            End Set
        End Property

        Public Property Co() As System.Collections.ArrayList
            Get
                Return _Co
            End Get
            Set(ByVal value As System.Collections.ArrayList)
                _Co = value
            End Set
        End Property

        Public Property Units() As String
            Get
                Return _Units
            End Get
            Set(ByVal value As String)
                _Units = value
            End Set
        End Property

#End Region

        Public Property CodeName() As String
            Get
                Return _CodeName
            End Get
            Set(ByVal value As String)
                _CodeName = value
            End Set
        End Property

        Public Property UserInput() As MecaLibrary.MecaInput.clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(ByVal value As MecaLibrary.MecaInput.clsUserInputCollection)
                _UserInput = value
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

        Public Property CoValues() As String
            Get
                Return _CoValues
            End Get
            Set(ByVal value As String)
                _CoValues = value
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

        Public Property DynMode() As MecaLibrary.Meca_FEA.clsDynMode
            Get
                Return _DynMode
            End Get
            Set(ByVal value As MecaLibrary.Meca_FEA.clsDynMode)
                _DynMode = value
            End Set
        End Property

        Public Property DampCriteria() As clsDamp_Criteria
            Get
                Return _DampCriteria
            End Get
            Set(ByVal value As clsDamp_Criteria)
                _DampCriteria = value
            End Set
        End Property

        Public Property WindLoads() As clsMembJointLoad_Collection
            Get
                Return _WindLoads
            End Get
            Set(ByVal value As clsMembJointLoad_Collection)
                _WindLoads = value
            End Set
        End Property

        ''' <summary>
        ''' A new clsWindConversion is built on every read, so edits made to the returned object are
        ''' lost on the next read. Only Vbo comes from this instance; the other arguments are fixed.
        ''' </summary>
        Public ReadOnly Property Basis() As clsWindConversion
            Get
                Dim WindBasis As New clsWindConversion
                WindBasis.SetAll("EN 1991-1-4:2005(E)", Vbo, 600, 50, True)
                Return WindBasis
            End Get
        End Property

        Public Property WindPress() As System.Collections.ArrayList
            Get
                Return _WindPress
            End Get
            Set(ByVal value As System.Collections.ArrayList)
                _WindPress = value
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

        Public Sub New()
            ' VB runs the field initializers before this body, so _FEA, _Co and _Co_Elev already
            ' exist when Defaults clears and fills them.
            Defaults()
        End Sub

        ''' <summary>
        ''' Resets each scalar setting and rebuilds Co and Co_Elev as a single pair. CustomZo and
        ''' CustomZmin are left as they were.
        ''' </summary>
        Private Sub Defaults()
            Vbo = 30
            Cdir = 1
            Cseason = 1
            Ki = 1
            k = 0.02
            Terrain = "0"
            Co_Elev.Clear()
            Co.Clear()
            ' Uses the same scaling as h. With a freshly constructed _FEA, the height is whatever
            ' its new element collection reports.
            Co_Elev.Add(FEA.RisElems.StackHt * 0.304801)
            Co.Add(1)
            Altitude = 0
        End Sub


        ''' <summary>
        ''' One method serves both directions, chosen by ReadOrWrite, so the key sequence is the
        ''' same for reading and writing. Neither branch touches Co or Co_Elev.
        ''' </summary>
        Public Overloads Sub FileIO(ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal ReadOrWrite As String, ByVal Extract As Boolean, ByVal TopEl As Double, ByVal BotEl As Double, Optional GProgVernum As Int32 = 0)
            Try

                ' The range is inclusive, and VB's And evaluates both comparisons. For example,
                ' version 5300 uses "R0_Wind_Euro_Vbo" and has no altitude key, while version 5292
                ' or 0 uses "Wind_Euro_Vbo" and also carries Altitude.
                If (GProgVernum >= 5295 And GProgVernum <= 5305) Then 'R06a, R06b, R06c
                    Dim RVal As String = "R0"
                    LineIO(objSR, objSW, ReadOrWrite, RVal + "_Wind_Euro_Vbo", Vbo)
                    LineIO(objSR, objSW, ReadOrWrite, RVal + "_Wind_Euro_Cdir", Cdir)
                    LineIO(objSR, objSW, ReadOrWrite, RVal + "_Wind_Euro_Cseason", Cseason)
                    LineIO(objSR, objSW, ReadOrWrite, RVal + "_Wind_Euro_Ki", Ki)
                    LineIO(objSR, objSW, ReadOrWrite, RVal + "_Wind_Euro_K", k)
                    ' Unlike the plain branch below, Terrain is passed here without the extra "A"
                    ' argument.
                    LineIO(objSR, objSW, ReadOrWrite, RVal + "_Wind_Euro_Terrain", Terrain)
                    LineIO(objSR, objSW, ReadOrWrite, RVal + "_Wind_Euro_CustomZo", CustomZo)
                    LineIO(objSR, objSW, ReadOrWrite, RVal + "_Wind_Euro_CustomZmin", CustomZmin)
                Else
                    LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_Vbo", Vbo)
                    LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_Cdir", Cdir)
                    LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_Cseason", Cseason)
                    LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_Ki", Ki)
                    LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_K", k)
                    LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_Terrain", Terrain, "A")
                    LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_CustomZo", CustomZo)
                    LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_CustomZmin", CustomZmin)
                    LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_Altitude", Altitude)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Uses the same keys as the unversioned branch above, with the Co and Co_Elev lists
        ''' inserted between k and Terrain. A file written by this overload therefore has a
        ''' different key sequence from one written by the versioned overload.
        ''' </summary>
        Public Overloads Sub FileIO(ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal ReadOrWrite As String)
            Try
                LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_Vbo", Vbo)
                LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_Cdir", Cdir)
                LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_Cseason", Cseason)
                LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_Ki", Ki)
                LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_K", k)

                'As of 5292, co is now an array
                ArrayListIO(objSR, objSW, ReadOrWrite, "Wind_Euro_Co", Co, True)

                ArrayListIO(objSR, objSW, ReadOrWrite, "Wind_Euro_Co_Elev", Co_Elev, True)

                LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_Terrain", Terrain, "A")
                LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_CustomZo", CustomZo)
                LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_CustomZmin", CustomZmin)
                LineIO(objSR, objSW, ReadOrWrite, "Wind_Euro_Altitude", Altitude)


            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        'clone & equals
        Public Function Clone() As clsWind_Euro
            ' Only the scalar settings are copied. The new instance gets its own Co, Co_Elev, FEA,
            ' WindLoads, UserInput, CodeName and CodeDesc from its constructor, so its Co lists
            ' hold the single default pair rather than this instance's values.
            Dim NewClone As New clsWind_Euro
            With NewClone
                .Vbo = Me.Vbo
                .Cdir = Me.Cdir
                .Cseason = Me.Cseason
                .Ki = Me.Ki
                .k = Me.k
                .Terrain = Me.Terrain
                .CustomZo = Me.CustomZo
                .CustomZmin = Me.CustomZmin
                .Altitude = Me.Altitude

            End With
            Return NewClone
        End Function

        Public Function UserInput_Setup(ByVal Units As String) As MecaLibrary.MecaInput.clsUserInputCollection
            Dim Input As New MecaLibrary.MecaInput.clsUserInputCollection

            Try
                ' A non-positive Vbo with Cdir = 0 is treated as an instance that was never set
                ' up. Defaults fills it before the grid is built, which also rebuilds Co and
                ' Co_Elev.
                If Vbo <= 0 And Cdir = 0 Then
                    Defaults()
                End If
                With Input
                    'Add(key, Disp, value, Units, unittype, Type, Description,CheckName,FieldName,RefBoxes,ExtraOptions())
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc)
                    .Add("Vbo", "Basic Wind Velocity (10 minute mean)", Vbo, "METRIC", Unit_Velocity, "DOUBLE", "Wind Speed per eqn 4.1 (10 min mean velocity, 10 m above ground in open country terrain)")
                    .Add("Cdir", "Directional Factor per Para 4.2", Cdir, "NONE", Unit_None3, "DOUBLE", "Cdir: Directional Factor per eqn 4.1 (Reference National Annex), recommended value is 1.0")
                    .Add("Cseason", "Season factor per Para 4.2", Cseason, "NONE", Unit_None3, "DOUBLE", "Cseason: Season factor per eqn 4.1 (Reference National Annex), recommended value is 1.0")
                    .Add("Ki", "Turbulence Factor per Para 4.3.2", Ki, Units, Unit_None3, "DOUBLE", "Ki: Turbulence Factor per Eqn 4.6 (Reference National Annex), recommended value is 1.0")

                    ' The help table for k is in millimetres, and the default k of 0.02 matches
                    ' its "Typical" row. This is why Calc_Cfo divides k by 1000.
                    Dim ksub As String = "k: Equivalent Surface Roughness used for shape factor calculation per Taable 7.13 (mm) " + _
                        Environment.NewLine + vbTab + "Type of Surface" + vbTab + vbTab + vbTab + vbTab + "k: Equivalent Roughness" + _
                        Environment.NewLine + vbTab + "---------------" + vbTab + vbTab + vbTab + vbTab + "-----------------------" + _
                        Environment.NewLine + vbTab + "Polished Metal" + vbTab + vbTab + vbTab + vbTab + vbTab + "0.002 mm" + _
                        Environment.NewLine + vbTab + "Fine Paint" + vbTab + vbTab + vbTab + vbTab + vbTab + "0.006 mm" + _
                        Environment.NewLine + vbTab + "Spray Paint" + vbTab + vbTab + vbTab + vbTab + vbTab + "0.020 mm <-- Typical" + _
                        Environment.NewLine + vbTab + "Bright Steel" + vbTab + vbTab + vbTab + vbTab + vbTab + "0.050 mm" + _
                        Environment.NewLine + vbTab + "Cast Iron" + vbTab + vbTab + vbTab + vbTab + vbTab + vbTab + "0.200 mm" + _
                        Environment.NewLine + vbTab + "Galvanized Steel" + vbTab + vbTab + vbTab + vbTab + vbTab + "0.200 mm" + _
                        Environment.NewLine + vbTab + "Smooth Concrete" + vbTab + vbTab + vbTab + vbTab + vbTab + "0.200 mm" + _
                        Environment.NewLine + vbTab + "Rust" + vbTab + vbTab + vbTab + vbTab + vbTab + vbTab + "2.000 mm"


                    ' k is registered here and read back in UserInput_GetFromForm with the fixed
                    ' "METRIC" system rather than the caller's Units, so the two calls agree.
                    .Add("k", "Equivalent Surface Roughness per Table 7.13", k, "METRIC", Unit_Len, "DOUBLE", ksub, , , "METRIC")
                    ' A button row carrying no value. UserInput_GetFromForm reads nothing back for
                    ' it, so a form read never changes Co or Co_Elev.
                    .Add("Enter Co Values", "Launch Orography Factor", "", Units, Unit_None3, "BUTTON", "Orography Factor (Reference National Annex)", , "Co")

                    ' These entries must match the text stored in Terrain. "Custom" is the value
                    ' UserInput_GetFromForm tests to decide whether the manual Zo and Zmin are
                    ' kept.
                    Dim TerrainList As New System.Collections.ArrayList
                    TerrainList.Add("0")
                    TerrainList.Add("I")
                    TerrainList.Add("II")
                    TerrainList.Add("III")
                    TerrainList.Add("IV")
                    TerrainList.Add("Custom") '< 14.01.2021 -->
                    Dim TerrainSub As String = MecaLibrary.MecaFunctions.MultiLine("0      = Sea Or Coastal area", "I      = Lakes Or flat And horizontal area", "II     = Area with low vagetation", "III    = Area with regular cover", "IV     = Area in which at leat 15% of surface Is covered with buldings", "Custom = Custom Values")

                    .AddDropDown("Terrain", "Terrain Category Per Table 4.1", Terrain, TerrainList, TerrainSub, , , "Custom") '< 14.01.2021 -->
                    .Add("Zo_Man", "Manually entered roughness length (Only used if Terrain=Custom)", CustomZo, Units, Unit_None3, "DOUBLE", "Zo") '< 14.01.2021 -->
                    .Add("Zmin_Man", "Manually entered minimum height (Only used if Terrain=Custom)", CustomZmin, Units, Unit_None3, "DOUBLE", "Zmin") '< 14.01.2021 -->

                    Dim AltSub As String = MecaLibrary.MecaFunctions.MultiLine("This is the Altitude at the site above sea level.  It is used by some National Annex", "Such as BS EN 1991-1-4:2005 to calculate the Altitude Factor 'Calt'.  Per NA2.5", _
                                                                           "    Calt = 1 + 0.001 * Alt    (for z <= 10 m)", "    Calt = 1 + 0.001 * A * (10/z)^0.2   for z > 10 m", "", _
                                                                           "If Calt is not to be utilized then enter a value of 0, and Calt will become 1.0")
                    ' The default Altitude of 0 is the value the help text asks for when Calt is
                    ' not to be applied.
                    .Add("Alt", "Altitude of the site above sea level", Altitude, "METRIC", Unit_Len_Big, "DOUBLE", AltSub)

                End With
                ' The collection is stored so UserInput_GetFromForm can look values up by these
                ' same keys. If that method runs before this one, UserInput is Nothing unless it
                ' was assigned through the property.
                _UserInput = Input
                Return Input
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Each value is pulled from the grid by a key registered in UserInput_Setup and converted
        ''' with CDbl or CStr. A cell that cannot be converted raises an exception, which is
        ''' rethrown to the caller.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try
                Vbo = CDbl(UserInput.GetValFromDGV("Vbo", Units, dgv))
                Cdir = CDbl(UserInput.GetValFromDGV("Cdir", "NONE", dgv))
                Cseason = CDbl(UserInput.GetValFromDGV("Cseason", "NONE", dgv))
                Ki = CDbl(UserInput.GetValFromDGV("Ki", "NONE", dgv))
                k = CDbl(UserInput.GetValFromDGV("k", "METRIC", dgv))
                Terrain = CStr(UserInput.GetValFromDGV("Terrain", "NONE", dgv))
                Altitude = CDbl(UserInput.GetValFromDGV("Alt", Units, dgv))

                ' The comparison ignores case, so "custom" also keeps the manual values. Any other
                ' category resets them to 0, and a Nothing Terrain leaves them unchanged.
                If Terrain IsNot Nothing Then
                    If Terrain.ToLower.Equals("Custom".ToLower) Then
                        CustomZo = CDbl(UserInput.GetValFromDGV("Zo_Man", "NONE", dgv))
                        CustomZmin = CDbl(UserInput.GetValFromDGV("Zmin_Man", "NONE", dgv))
                    Else
                        CustomZo = 0
                        CustomZmin = 0
                    End If
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Puts Co_Elev arraylist in an arraylist format
        ''' </summary>
        ''' <returns>Arraylist containing Co_Elev [about dat]</returns>
        ''' <remarks></remarks>
        Public Function Arraylist_Elev() As System.Collections.ArrayList
            ' Wraps Co_Elev itself as the single element of a new list, not its items. For
            ' example, Co_Elev holding {30} returns a one-element list whose element is that same
            ' list. Returns Nothing when Co_Elev is Nothing.
            Dim ArrList As New ArrayList
            If Co_Elev IsNot Nothing Then
                ArrList.Add(Co_Elev)
                Return ArrList
            End If
            Return Nothing
        End Function

#Region "Launch Omega"

        ''' <summary>
        ''' Calculates the total stack height in meters
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function h() As Double
            ' Reads the height from the shared _FEA, which Calc_Cf overwrites, so the result
            ' follows the last stack passed to Calc_Cf. The scaling is the same as in Defaults.
            Return _FEA.RisElems.StackHt * 0.304801
        End Function

        ''' <summary>
        ''' Evaluates the force coefficient without free-end flow effects, a function of Re and k/d
        ''' This is calculated per Fig 7.28
        ''' </summary>
        ''' <param name="OD">Outside diameter of the equipment given in meters</param>
        ''' <param name="Elev">Elevation of the equipment given in meters</param>
        ''' <param name="Output">Output collection (optional if required)</param>
        ''' <returns>Cfo (dimensionless)</returns>
        ''' <remarks></remarks>
        Public Function Calc_Cfo(ByVal OD As Double, ByVal Elev As Double, Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            'E-b1 added to Output 09.05.2015

            Try
                ' Elev is passed to Calc_Re as its first argument and OD as its second. b1 from
                ' Calc_b divides the scaled roughness in the upper-curve formula.
                Dim b As Double = Elev
                Dim d As Double = OD
                Dim Cfo_LL As Double 'Laminar Low Area 190e3 < Re
                Dim Cfo_UL As Double 'Supercritical, re to 510e3 < Re
                Dim Cfo As Double
                Dim Re As Double
                Dim b1 As Double

                Re = Calc_Re(b, d)
                b1 = Calc_b()

                ' At or below Re = 190,000 the coefficient is a fixed 1.2 that ignores roughness.
                ' Above it, the larger of the two curve values is used.
                If Re <= 190000 Then
                    Cfo = 1.2
                    If Output IsNot Nothing Then Output.Add("Cf", "Since Re <= 190,000 then 1.2", Cfo)
                Else
                    ' Example: Re = 1,000,000 gives Cfo_LL = 0.11 / 1^1.4 = 0.11. With the default
                    ' k = 0.02 and b1 = 1, 10 * (0.02 / 1000) / 1 = 0.0002, whose log10 is about
                    ' -3.70. That gives Cfo_UL = 1.2 + 0.18 * (-3.70) / 1, about 0.53, so Cfo is
                    ' about 0.53.
                    Cfo_LL = 0.11 / ((Re / 1000000) ^ 1.4)
                    ' The divisor 1 + 0.4 * log10(Re / 1e6) reaches zero only near Re = 3,162,
                    ' well under the 190,000 threshold, so it stays positive on this branch. With
                    ' k = 0, Log10 returns minus infinity and Max falls back to Cfo_LL.
                    Cfo_UL = 1.2 + 0.18 * Math.Log10(10 * (k / 1000) / b1) / (1 + (0.4 * Math.Log10(Re / 1000000)))
                    Cfo = Math.Max(Cfo_LL, Cfo_UL)
                    If Output IsNot Nothing Then Output.Add("Cfo", "Force Coeff for Cylinder without Free End flow per Fig 7.28", Cfo_UL)
                End If

                Return Cfo
            Catch ex As Exception
                Throw ex
            End Try


        End Function

        ''' <summary>
        ''' Calculates the force coefficient for a cylinder.
        ''' This is based on Eqn 7.19
        ''' </summary>
        ''' <param name="OD">outer diameter of the elements of interest</param>
        ''' <param name="Elev">elevation of the elements of interest (measured from DAT)</param>
        ''' <value>The value of the cylinder force coefficient</value>
        ''' <returns>Normalized Drag Force (dimesionless)</returns>
        ''' <remarks></remarks>
        Public Function Calc_Cf(ByVal StackHt As Double, ByVal Elev As Double, ByVal OD As Double, ByVal RisElems As clsRisElem_Collection, _
                                Optional ByVal Output As clsOutput_Collection = Nothing) As Double
            ' The shared _FEA.RisElems is replaced by a clone of the caller's collection before
            ' anything else. As a result, h and later calls on this instance see this stack, while
            ' the caller's own collection is not assigned to.
            Try

                'We're going to need to store the entire stack in case not all elements are enterred [end elements and form changes]
                _FEA.RisElems = RisElems.Clone

                Dim HeightToOD_Ratio As Double
                Dim MultiElementFactor As Double
                Dim ForceCoeff As Double
                Dim Cf As Double

                ' StackHt and OD give the slenderness, which Calc_Pl turns into
                ' MultiElementFactor. Calc_Cfo is called without Output, so its intermediate rows
                ' are not recorded.
                HeightToOD_Ratio = Calc_Lambda(StackHt, OD)
                MultiElementFactor = Calc_Pl(HeightToOD_Ratio)
                ForceCoeff = Calc_Cfo(OD, Elev)

                'Reynolds number, height to solidity ratio and multi element factor
                Cf = ForceCoeff * MultiElementFactor

                If Output IsNot Nothing Then
                    Output.Add("Cf", "Force coefficient for a cylinder {Eqn 7.19}", ForceCoeff, "METRIC")
                End If
                ' The value returned is ForceCoeff * MultiElementFactor. For example, 0.53 with a
                ' factor of 0.8 returns 0.424.
                Return Cf
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' This calculates the height to cylinder diameter ratio.
        ''' </summary>
        ''' <param name="L">The height of the stack from the ground to the top of the elements of interest</param>
        ''' <param name="b">The outside diameter of the elements of interest</param>
        ''' <returns>The height to OD ratio of the elements of interest</returns>
        ''' <remarks></remarks>
        Public Function Calc_Lambda(ByVal L As Double, ByVal b As Double, Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            'E-b1 5.11 added to Output
            Try
                ' Both candidates are capped at 70 and computed from L before any snapping. For
                ' example, L = 60, b = 1 gives Cf_L1 = 42 and Cf_L2 = 60, while L = 120, b = 1
                ' gives 70 for both. A b of 0 makes the ratio infinite, and the cap then returns
                ' 70.
                Dim Cf_L1 As Double = Math.Min(0.7 * L / b, 70)
                Dim Cf_L2 As Double = Math.Min(L / b, 70)

                If Output IsNot Nothing Then
                    Output.Add("L1", "Min (0.7 * L / b, 70)", Cf_L1)
                    Output.Add("L2", "Min (L / b, 70)", Cf_L2)
                End If

                Dim Lambda As Double


                'adjust elevation based on ElevMatch (50 & 15 are needed because Table 7.16 only provides those two values)
                If ElevMatch(L, 50) Then
                    L = 50
                End If
                If ElevMatch(L, 15) Then
                    L = 15
                End If

                ' At the boundaries, L = 50 takes L1 and L = 15 falls through to the interpolation
                ' between Cf_L1 at 50 and Cf_L2 at 15, not to the L < 15 branch. For example, L =
                ' 60, b = 1 returns 42, and L = 10, b = 2 returns min(5, 70) = 5.
                If L >= 50 Then
                    'Calculate data at L1 [L=50]
                    Lambda = Cf_L1
                    If Output IsNot Nothing Then Output.Add("Lambda", "Since L >= 50 then L1  {Table 7.16}", Lambda)
                ElseIf L < 15 Then
                    'Calculate data at L2 [L=15]
                    Lambda = Cf_L2
                    If Output IsNot Nothing Then Output.Add("Lambda", "Since L < 15 then L2 {Table 7.16}", Lambda)
                Else
                    'Interpolate to calculate data between L2 and L1
                    Lambda = InterpolateFunc(Cf_L1, Cf_L2, 50, L, 15)
                    If Output IsNot Nothing Then Output.Add("Lambda", "Since 15 < L <= 50 then Interpolate between L1 & L2 {Table 7.16}", Lambda)
                End If

                Return Lambda
            Catch ex As Exception
                Throw ex
            End Try
        End Function

#End Region


    End Class
End Module
