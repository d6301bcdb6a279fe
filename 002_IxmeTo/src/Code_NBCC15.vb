' Computes NBCC 2015 wind pressures and seismic base shear for a stack FEA model, and adds
' matching load combinations. clsWind_NBCC15 and clsEQ_NBCC15 keep user inputs that come from a
' grid form (UserInput_Setup builds the rows, UserInput_GetFromForm reads them back by key) or
' from a keyed text stream through FileIO. Their entry methods, Calc_Wind_Press and Seismic, first
' store the FEA model they receive, and the helpers that read geometry or modes depend on that
' field being set. Each writes a report into a clsOutput_Collection and fills a load collection;
' clsStress_NBCC15 only appends combinations and text to the caller's collection.
Imports MecaLibrary
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions
Imports System.IO
Imports System.Math
''' <summary>
''' Groups the NBCC 2015 wind, seismic and stress classes; as a module, its classes are reachable
''' from the rest of the project without qualifying them by the module name.
''' </summary>
Public Module Code_NBCC15

#Region "Wind"
    ''' <summary>
    ''' Holds the four wind inputs (q, Importance, Exposure and the flexibility override) and turns
    ''' them into a pressure report plus one uniform load per riser element. Calc_Wind_Press is the
    ''' entry point: it stores the FEA model, then draws on Calc_w, Calc_Ce, Calc_Turbulence, Calc_K
    ''' and the ASCE7 helper for aerodynamic damping. On each call it rebuilds WindLoads and
    ''' WindPress from scratch.
    ''' </summary>
    Public Class clsWind_NBCC15
        Private _CodeName As String
        Private _CodeDesc As String

        ' Users Input variables to determine wind pressure
        Private _q As Double
        ''' <summary>
        ''' Multiplies q in the equivalent speed, the top-of-stack speed and every element pressure,
        ''' so it scales all wind loads linearly; Defaults sets 1.25.
        ''' </summary>
        Private _Importance As Double
        ''' <summary>
        ''' Terrain letter read by Calc_Ce and Calc_K; those methods handle A, B and C, and every
        ''' other value is either reset to A or leaves the roughness coefficient at 0.
        ''' </summary>
        Private _Exposure As String
        ''' <summary>
        ''' When True, Calc_Wind_Press replaces the aspect-ratio flexibility test with a test on
        ''' frequency band or height alone, and adds an explanatory paragraph to the report.
        ''' </summary>
        Private _Override_Flex_Criteria As Boolean

        ''' <summary>
        ''' Used as the value of the help button row that UserInput_Setup adds to the grid.
        ''' </summary>
        Private _Help As String = "Help"
        Private _Ok As String = "Ok"

        ''' <summary>
        ''' Kept as a field so Calc_Wind_Press can reset its inputs with SetAll and then call
        ''' Calc_Ba on it for the aerodynamic damping ratio of the governing mode.
        ''' </summary>
        Private _ASCE7 As New Wind_ASCE7.clsWind_ASCE705
        ''' <summary>
        ''' Replaced by the model passed to Calc_Wind_Press; Calc_w and Calc_Shape_Fac read this
        ''' field directly, so they work on whatever model the last Calc_Wind_Press call stored.
        ''' </summary>
        Private _FEA As New Meca_RisFEA.clsRisFEA
        ''' <summary>
        ''' Cleared and refilled on every Calc_Wind_Press with one uniform load per riser element,
        ''' in lb/ft, keyed by the matching FEA member number.
        ''' </summary>
        Private _WindLoads As New MembJointLoads.clsMembJointLoad_Collection
        ''' <summary>
        ''' Parallel to WindLoads: one pressure per riser element, converted to English units,
        ''' cleared at the start of each Calc_Wind_Press so that indexes match the current model.
        ''' </summary>
        Private _WindPress As New ArrayList
        ''' <summary>
        ''' Built by UserInput_Setup and read by UserInput_GetFromForm and Calc_Wind_Press; the keys
        ''' added there must match the keys read back.
        ''' </summary>
        Private _UserInput As clsUserInputCollection

        Public Property ASCE7 As Wind_ASCE7.clsWind_ASCE705
            Get
                Return _ASCE7
            End Get
            Set(value As Wind_ASCE7.clsWind_ASCE705)
                _ASCE7 = value
            End Set
        End Property

        ''' <summary>
        ''' Reference velocity pressure. V(), the equivalent speed, the top-of-stack speed and each
        ''' element pressure all scale with it, and the grid and the file both treat it as metric
        ''' whatever unit system the rest of the form uses.
        ''' </summary>
        Public Property q As Double
            Get
                Return _q
            End Get
            Set(value As Double)
                _q = value
            End Set
        End Property

        Public Property Importance As Double
            Get
                Return _Importance
            End Get
            Set(value As Double)
                _Importance = value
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

        Public Property Override_Flex_Criteria As Boolean
            Get
                Return _Override_Flex_Criteria
            End Get
            Set(value As Boolean)
                _Override_Flex_Criteria = value
            End Set
        End Property

        Public Property Help As String
            Get
                Return _Help
            End Get
            Set(value As String)
                _Help = value
            End Set
        End Property

        Public Property Ok As String
            Get
                Return _Ok
            End Get
            Set(value As String)
                _Ok = value
            End Set
        End Property

        Public Property UserInput As clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(value As clsUserInputCollection)
                _UserInput = value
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

        Public Property FEA As Meca_RisFEA.clsRisFEA
            Get
                Return _FEA
            End Get
            Set(value As Meca_RisFEA.clsRisFEA)
                _FEA = value
            End Set
        End Property

        Public Property WindLoads As MembJointLoads.clsMembJointLoad_Collection
            Get
                Return _WindLoads
            End Get
            Set(value As MembJointLoads.clsMembJointLoad_Collection)
                _WindLoads = value
            End Set
        End Property

        ''' <summary>
        ''' Builds a new conversion object on every read, from the current V() converted to English
        ''' units plus the fixed arguments 3600, 50 and True, so it always reflects the current q
        ''' and Exposure; Calc_Wind_Press asks it for the equivalent 3-second, 50-year speed.
        ''' </summary>
        Public ReadOnly Property Basis As Meca_WindConversion.clsWindConversion
            Get
                Dim retval As New Meca_WindConversion.clsWindConversion
                retval.SetAll("NBCC 2015", V() * Unit_Velocity.English_Per_Metric, 3600, 50, True)
                Return retval
            End Get
        End Property

        Public Property WindPress As ArrayList
            Get
                Return _WindPress
            End Get
            Set(value As ArrayList)
                _WindPress = value
            End Set
        End Property

        ''' <summary>
        ''' Copies only the four user inputs; the copy gets ASCE7, FEA, WindLoads and WindPress from
        ''' its constructor, and UserInput, CodeName and CodeDesc stay at their initial values.
        ''' </summary>
        Friend Function Clone() As clsWind_NBCC15
            Dim retval As New clsWind_NBCC15
            With retval
                .q = q
                .Importance = Importance
                .Exposure = Exposure
                .Override_Flex_Criteria = Override_Flex_Criteria
            End With
            Return retval
        End Function

        ''' <summary>
        ''' The parameters reuse the private field names, so inside this method they shadow the
        ''' fields; the right-hand sides read the arguments, and the assignments go through the
        ''' public properties.
        ''' </summary>
        Public Sub SetAll(_q As Double, _Importance As Double, _Exposure As String, _Override_Flex_Criteria As Boolean)
            q = _q
            Importance = _Importance
            Exposure = _Exposure
            Override_Flex_Criteria = _Override_Flex_Criteria
        End Sub

        Public Sub New()
            Defaults()
        End Sub

        ''' <summary>
        ''' Called by the constructor and again by UserInput_Setup when q and Importance are both
        ''' zero; CodeName, CodeDesc and the object fields are not touched.
        ''' </summary>
        Public Sub Defaults()
            q = 0.5
            Importance = 1.25
            Exposure = "A"
            Override_Flex_Criteria = False
        End Sub

        ''' <summary>
        ''' Builds the grid rows for the wind inputs and stores the collection in UserInput, which
        ''' is what UserInput_GetFromForm and Calc_Wind_Press read later. The q row is always tagged
        ''' METRIC, while the importance row uses the Units argument.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As clsUserInputCollection
            UserInput_Setup = New MecaInput.clsUserInputCollection
            Try
                With UserInput_Setup
                    ' Both values at zero is taken as a never-initialised object, so all four
                    ' inputs reset to defaults; a single zero is kept as entered.
                    If q = 0 And Importance = 0 Then
                        Defaults()
                    End If
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc)
                    ' Tagged METRIC in both unit positions, so q is shown and stored in metric
                    ' pressure units whichever system the form uses; UserInput_GetFromForm reads
                    ' it back the same way.
                    .Add("q", "Wind Pressure",
                         q, "METRIC", Unit_WindPress, "DOUBLE",
                         "Reference velocity pressure, based upon the probabilty of being exceeded in any one year of 1 in 50",
                         "", "", "METRIC")
                    .Add("Iw", "Importance Factor",
                          Importance, Units, Unit_None3, "DOUBLE",
                          MecaLibrary.MecaFunctions.MultiLine("Importance Factor for Wind Load per Table 4.1.7.1:",
                                                              "       Category                       Iw",
                                                              "       --------                      -----",
                                                              "         Low                          0.8",
                                                              "        Normal                        1.0",
                                                              "         High                         1.15",
                                                              "     Post-Disaster                    1.25"))
                    ' A, B and C pass unchanged; any other value, including Nothing, is replaced
                    ' by A before it is shown, so the dropdown always starts on a valid letter.
                    If Exposure <> "A" And Exposure <> "B" And Exposure <> "C" Then
                        Exposure = "A"
                    End If
                    Dim DD As New ArrayList
                    DD.Add("A")
                    DD.Add("B")
                    Dim Instructions As String = "A = Open Level, B = Suburban And Urban"
                    ' The dropdown offers only A and B, with the instruction text mapping A to
                    ' open terrain and B to suburban and urban.
                    .AddDropDown("Exposure", "Ground Roughness", Exposure, DD, Instructions, "NONE")
                    ' The checkbox value becomes Override_Flex_Criteria when the form is read
                    ' back.
                    .AddCheckbox("Override", "Override Criteria that Struc Dynamic if H/W>4 **OR** NF<1 Hz", Override_Flex_Criteria)
                    .Add("NBCC_Flex_Help", "Additional Help on NBCC Flexible Structure Criteria.", Help, Units, Unit_None3,
                        "BUTTON", "Checking the button", "", "H")
                End With

                'Save the results to the user input variable
                UserInput = UserInput_Setup
                'Return the userinput collection
                Return UserInput_Setup
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Calculates final Basic Wind Speed Vc based upon 3 sec gust with a 50 year Recurrence Period.
        '''   using the velocity pressure and exposure factor Ce at 10 m
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function V() As Double
            ' Exposure factor at 10 m: exposure A gives (10/10)^0.28 = 1, while B or C gives
            ' 0.5*(10/12.7)^0.5 ≈ 0.444, which Calc_Ce raises to its 0.5 floor.
            Dim Ce As Double = Calc_Ce(10, Exposure)
            ' Inverts q = 0.00065*V1^2; with the default q = 0.5 this gives (0.5/0.00065)^0.5 ≈
            ' 27.7.
            Dim V1 As Double = (q / 0.00065) ^ 0.5
            ' Scales by the square root of Ce, so with q = 0.5 exposure A keeps 27.7 and exposure
            ' B or C gives 27.7*0.5^0.5 ≈ 19.6; Basis converts this value to English units.
            Dim V_50 As Double = V1 * Ce ^ 0.5
            Return V_50
        End Function

#Region "Reference Codes"
        ''' <summary>
        ''' Must run after UserInput_Setup, because it reads through the UserInput collection by the
        ''' keys that method added; q is read as METRIC to match how its row was created, and every
        ''' other value uses Units.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try
                'Get the values from the form
                q = UserInput.GetValFromDGV("q", "METRIC", dgv)
                Importance = UserInput.GetValFromDGV("Iw", Units, dgv)
                Exposure = UserInput.GetValFromDGV("Exposure", Units, dgv)
                Override_Flex_Criteria = UserInput.GetValFromDGV("Override", Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' One routine serves both directions: readOrWrite tells LineIO whether to fill each
        ''' property from objSR or write it to objSW under its key. The keys must stay unchanged for
        ''' saved files to load; Exposure and the override pass an extra value (A, False) that
        ''' matches Defaults, while q and Importance pass none.
        ''' </summary>
        Friend Sub FileIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal readOrWrite As String)
            Try
                LineIO(objSR, objSW, readOrWrite, "WIND_NBCC15.Q", q)
                LineIO(objSR, objSW, readOrWrite, "WIND_NBCC15.IMPORTANCE", Importance)
                LineIO(objSR, objSW, readOrWrite, "WIND_NBCC15.EXPOSURE", Exposure, "A")
                LineIO(objSR, objSW, readOrWrite, "WIND_NBCC15.OVERRIDE_FLEX_CRITERIA", Override_Flex_Criteria, False)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Exposure factor at height H in metres; callers pass 10 m, the stack top and element
        ''' elevations. Exposure A uses (H/10)^0.28 kept between 1 and 2.5, so 50 m gives 5^0.28 ≈
        ''' 1.57 and the cap is reached near 264 m. B or C use 0.5*(H/12.7)^0.5 kept between 0.5 and
        ''' 2.5, so 50 m gives ≈ 0.99, the floor holds below 12.7 m and the cap is reached at 317.5
        ''' m. H and the result are Single, so Double arguments are narrowed.
        ''' </summary>
        Private Function Calc_Ce(ByVal H As Single, ByVal Exposure As String) As Single
            'Calculate the exposure coefficient based upon the elevation of the center
            Dim retval As Single

            ' Reassigning Exposure changes only this ByVal parameter, not the property; it ensures
            ' the Select below always matches a case instead of returning the default 0.
            If Exposure <> "A" And Exposure <> "B" And Exposure <> "C" Then
                Exposure = "A"
            End If
            Try
                Select Case Exposure
                    Case "A"
                        'Open Terrain, flat with few obstructions
                        retval = ((H / 10) ^ 0.28)
                        'Make sure none are lower than 1
                        If retval < 1 Then
                            retval = 1
                        End If
                        'Set the max value of 2.5
                        If retval > 2.5 Then retval = 2.5
                    Case "B", "C"
                        'Urban area or wooded area
                        retval = 0.5 * (H / 12.7) ^ 0.5
                        'Make sure none are lower than 0.5
                        If retval < 0.5 Then
                            retval = 0.5
                        End If
                        'Set the max value of 2.5
                        If retval > 2.5 Then retval = 2.5
                End Select
                Return retval
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Approximates the background turbulence integral with the trapezoid rule over 1000 equal
        ''' slices from 0 to 914/H, where H and W are the height and width in metres. The integrand
        ''' is 4/3 times 1/(1+x*H/457), times 1/(1+x*W/122), times x/(1+x^2)^(4/3). A taller stack
        ''' shortens the range: H = 60 m gives an upper limit of 914/60 ≈ 15.2 and a step of ≈
        ''' 0.0152. H and W are passed ByRef but are only read.
        ''' </summary>
        Private Function Calc_Turbulence(ByRef H As Double, ByRef W As Double) As Double
            Try
                Dim r As Double
                Dim F As Double
                Dim LowVal As Double = 0           'Lower Limit of integration
                Dim UpVal As Double = 914.0 / H    'Upper Limit of integration (Ref NBCC 2010 4.1.7.8)

                'Ref MASD_Part_6G.pdf 
                'Uses the simplest for
                '     X = n / Nx  <<<---------------
                '
                'The turbulence factor is required in all calculations
                '   B = Int(0,inf) 0.82822 * [ F(n) / (1 + Ss * h / Ls) * 1 / (1 + Ss * Wi / Sh) * n / (1 + n^2)^1.3333 ] dn
                '    = 1.3333 * Int(0,inf)  1 / (1 + n * H / Ls) * 1 / (1 + n * W / 1.67 * Lh) * n / (1 + n^2)^1.3333 dn
                '
                '  Prob Replace n with X:
                '    = 1.3333 * int(0,inf)  1 / (1 + (X) * H / Ls) * 1 / (1 + (X) * W / 1.67 * Lh) * (X) / (1 + (X)^2)^1.3333 d(X)

                Dim dx As Double = (UpVal - LowVal) / 1000
                Dim x As Double
                Dim y1 As Double
                Dim y2 As Double
                Dim dy As Double
                Dim Sum As Double = 0

                ' Each pass covers one slice from x to x + dx, so the last pass ends at UpVal.
                For x = LowVal To UpVal - dx Step dx
                    ' y1 and y2 are the integrand at the two ends of the slice; both carry the 4/3
                    ' factor, so the sum needs no scaling afterwards.
                    y1 = 1.3333333333333333 * (1 / (1 + x * H / 457) * (1 / (1 + x * W / 122)) * (x / (1 + x ^ 2) ^ 1.3333333333333333))
                    y2 = 1.3333333333333333 * (1 / (1 + (x + dx) * H / 457) * (1 / (1 + (x + dx) * W / 122)) * ((x + dx) / (1 + (x + dx) ^ 2) ^ 1.3333333333333333))
                    ' Area of one trapezoid, dx times the mean of the end values; Sum collects the
                    ' whole integral.
                    dy = dx / 2 * (y1 + y2)
                    Sum += dy
                Next

                ' The result is dimensionless; Calc_Wind_Press uses it both in the
                ' resonant-response denominator and in the coefficient of variation.
                Return Sum

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Maps the exposure letter to the surface roughness coefficient: A gives 0.08 and B or C
        ''' gives 0.1, while any other letter leaves Kr at its initial 0. When a report is passed
        ''' in, the value is added to it as a row.
        ''' </summary>
        Private Function Calc_K(Optional ByRef Out As clsOutput_Collection = Nothing) As Double
            Try
                Dim Kr As Double
                Select Case Exposure
                    Case "A"
                        Kr = 0.08
                    Case "B", "C"
                        Kr = 0.1
                End Select
                If Not Out Is Nothing Then
                    Out.Add("K", "Surface Roughness Coefficient of Terrain", Kr, "NONE", Unit_None3, "NONE")
                End If

                Return Kr
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Chooses a shape factor from the parameter OD_m*(Ce*q)^0.5 at elevation Elev. A parameter
        ''' up to 0.167 gives 1.2; above that the factor depends on the stack height-to-diameter
        ''' ratio, from 0.5 at ratio 1 or less up to 0.7 at 25 or more. The height comes from the
        ''' FEA field, so this must run after Calc_Wind_Press has stored a model.
        ''' </summary>
        Public Function Calc_Shape_Fac(ByVal Elev As Double, ByVal OD_m As Double,
                                       Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try
                Dim Out As New MecaOutput.clsOutput_Collection

                Dim Ce As Double = Calc_Ce(Elev, Exposure)
                ' Example: OD_m = 1 m, Ce = 1 and q = 0.5 give 1*(0.5)^0.5 ≈ 0.707, well above
                ' 0.167, so the height-ratio branch is used.
                Dim Parameter As Double = OD_m * (Ce * q) ^ 0.5
                If Not Out Is Nothing Then
                    Out.Add("Ce", "Exposure at Elevation " & Unit_Elev2.SendStrToForm(Elev, "METRIC"),
                            Ce, "NONE", Unit_None3, "NONE")
                    Out.Add("Param", "Parameter:  Date*(q*Ce)^0.5",
                            Parameter, "ENGLISH", Unit_None3, "NONE")
                End If

                Dim retval As Double
                If Parameter <= 0.167 Then
                    'Calc per NBCC 2010 I-29
                    retval = 1.2
                    If Not Out Is Nothing Then
                        Out.Add("Cf", "Shape factor for Param < 0.167 per NBCC 2010 Fig I-29",
                                retval, "NONE", Unit_None3, "NONE")
                    End If
                Else
                    'Calc per NBCC 2010 Fig I-25
                    Dim h As Double = Me.FEA.RisElems.StackHt * 0.304801  'Get h in metric
                    ' The stack height in feet is converted to metres with 0.304801 to match OD_m.
                    ' Example: a 30 m stack with a 1.5 m diameter gives a ratio of 20.
                    Dim h_div_OD As Double = h / OD_m
                    ' The end bands are tested before the interpolation bands; a ratio of 20 falls
                    ' in the 7 to 25 band and lands between 0.6 and 0.7, about 0.67 if
                    ' interpolated linearly.
                    If h_div_OD >= 25 Then
                        retval = 0.7
                    ElseIf h_div_OD <= 1 Then
                        retval = 0.5
                    ElseIf h_div_OD > 1 And h_div_OD <= 7 Then
                        retval = InterpolateFunc(0.5, 0.6, 1, h_div_OD, 7)
                    Else
                        retval = InterpolateFunc(0.6, 0.7, 7, h_div_OD, 25)
                    End If
                    If Not Out Is Nothing Then
                        Out.Add("Cf", "Shape factor for Param > 0.167 per NBCC 2010 Fig I-25",
                                retval, "NONE", Unit_None3, "NONE")
                    End If
                End If

                Return retval

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns a weighted width in metres: the sum of each element's top elevation times its
        ''' wind diameter, divided by the sum of element mid-heights, then converted from feet.
        ''' Example: elements with tops at 10 and 20 ft, bottoms at 0 and 10 ft and WindOD of 3 ft
        ''' each give (30 + 60)/(5 + 15) = 4.5 ft ≈ 1.37 m. With no elements both sums stay 0, which
        ''' is why Calc_Wind_Press checks the element count before calling this.
        ''' </summary>
        Public Function Calc_w() As Double
            'Calculate the effective width of the stack 
            '-------------------------------------------
            '  Calculated by:   Elev * Wind Area / SUM(Elev)
            '  Then convert to m

            Dim Sum_Area_x_Elev, Sum_Elev As Double

            '***  *** *** 
            'NBCC Applies an importance factor of 1.25 for post-diaster struct
            '   and Ru to compute Base shear and shear stresses
            '   and Ra (1, 1.1, 1.25) to compute overturning moment
            '**** *** ***

            'Find the center of the wind load
            For A = 0 To FEA.RisElems.Count - 1
                ' ElBot supplies each element's bottom elevation from the collection, so the
                ' mid-height needs both the element and its neighbour in the ordering.
                Dim re As Riser_Elements.clsRisElem = FEA.RisElems(A)
                Dim Elev_Top = re.Elev
                Dim Elev_Bot = FEA.RisElems.ElBot(re)
                Dim Elev_Cen = 0.5 * (Elev_Top + Elev_Bot)
                Sum_Area_x_Elev += re.Elev * re.WindOD
                Sum_Elev += Elev_Cen
            Next

            ' The feet-to-metres factor is applied once to the ratio; the elevations cancel in
            ' units, so the result carries the units of WindOD converted to metres.
            Calc_w = Sum_Area_x_Elev * 0.304801 / Sum_Elev
            Calc_w = Calc_w
        End Function

        ''' <summary>
        ''' Main wind entry. It stores the model, clears the previous loads, writes the inputs and
        ''' derived parameters to the report, and decides whether the gust factor comes from the
        ''' dynamic formula or the fixed value 2. It then loops over the riser elements to build
        ''' pressures, forces and uniform member loads, and ends with a table. DampCriteria supplies
        ''' the structural damping for the lowest-frequency mode.
        ''' </summary>
        Public Function Calc_Wind_Press(ByVal _FEA As Meca_RisFEA.clsRisFEA,
                                        ByVal DampCriteria As Damp_Criteria_Module.clsDamp_Criteria,
                                        ByVal Lined As Boolean, ByVal Units As String,
                                        ByRef TOC As clsTOC_Collection,
                                        Optional ByVal Vortex As Boolean = False, Optional ByVal Vortex_DynMode As Meca_FEA.clsDynMode = Nothing) As clsOutput_Collection

            Calc_Wind_Press = New clsOutput_Collection
            Try
                ' Must come first: Calc_w, the height and the element loop all read the FEA field,
                ' and clearing WindLoads and WindPress keeps loads from a previous model out of
                ' this run.
                FEA = _FEA
                Me.WindLoads.Clear()
                WindPress.Clear()

                'Calculates the wind loads per the National Building Code of Canada 2015
                '    based upon the Stack Geometry and height and the specified wind speed

                Dim Hdr1 As String = "Wind Loads per National Building Code of Canada 2015 "
                Dim Sub_Hdr As String = "Pressures calculated based upon lowest natural frequency"
                Calc_Wind_Press.AddHdr("Wind Pressures per NBCC 2015",
                                       Hdr1, Sub_Hdr, "NEUTRAL",
                                       HorizontalAlignment.Center, Nothing, 12, FontStyle.Bold)

                'Calculates wind loads per The National Building Code of Canada 
                Calc_Wind_Press.AddBlank()

                'Set up the user input if necessary
                If UserInput Is Nothing Then UserInput_Setup(Units)
                ' UserInput_Setup runs only when no collection exists yet, so values already
                ' edited on an existing grid are what the report echoes.
                Calc_Wind_Press.Add(UserInput.Output(Units))
                Calc_Wind_Press.AddBlank()

                'Calculate the overall height of the stack
                Dim h As Double = (FEA.RisElems.StackHt + FEA.RefElevs.Base_Dist) * 0.304801
                ' h is the stack height plus the base distance, converted from feet to metres; it
                ' feeds the aspect ratio, the flexibility test, the exposure at the top and the
                ' turbulence integral.
                Calc_Wind_Press.Add("H", "Overall Height of the Structure", h, "METRIC", Unit_Elev2, Units)

                'Be sure the stack has members
                If FEA.RisElems.Count = 0 Then
                    ' The header and input rows written so far are dropped with the collection,
                    ' and the caller receives Nothing instead of a report.
                    Return Nothing
                End If

                Dim w As Double = Calc_w()
                Calc_Wind_Press.Add("W", "Effective Width of Structure (Ref Para 4.1.7.2.3)", w, "METRIC", Unit_Len_Big, "METRIC")

                ' Example: h = 40 m and w = 1.37 m give an aspect ratio of about 29.
                Dim AR As Double = h / w
                Calc_Wind_Press.Add("H/W", "Aspect Ratio: H / W", AR, "NONE", Unit_None2, "NONE")

                'Store the lowest frequency for the 1st mode shape in the first row
                Dim Mode As Meca_FEA.clsDynMode = FEA.DynModes.MinFreqMode
                ' The lowest-frequency mode governs the flexibility test, the damping lookup and
                ' every gust term below; No is in hertz.
                Dim No As Double = Mode.Frequency
                Calc_Wind_Press.Add("No", "Natural Frequency of Structure for Mode # " & Mode.ModeNum.ToString, No, "NONE", Unit_Hz, "NONE")

                'Determine if we treat this as a flexible structure
                Dim DYNAMIC_FLEX As Boolean
                ' With the override, And binds tighter than Or, so the structure is dynamic when
                ' 0.25 < No < 1, or when h > 60 m at any frequency. Example: No = 0.8 with h = 40
                ' gives True, No = 1.5 with h = 70 gives True, and No = 1.5 with h = 40 gives
                ' False.
                If Override_Flex_Criteria = True Then
                    If No < 1 And No > 0.25 Or h > 60 Then
                        'The designer overrides the code criteria, the structure is treated as dynamic
                        Dim General_Hlp As String = MultiLine(
                            "NBCC 2015 Para 4.1.7.2(2) indicates that if either H/w>4 **OR** NF < 1 Hz then " & vbCrLf &
                            "                                                the structure is to follow the dynamic procedure.  Since stacks are normally always slender, nearly every stack would meet the " & vbCrLf &
                            "                                                H/w > 4 criteria and would be required to follow the Dynamic Procedure.  The designer has elected to override this" & vbCrLf &
                            "                                                criteria and so structures with H > 60 m AND 0.25 Hz <= no <= 1 Hz are considered to be flexible.")
                        DYNAMIC_FLEX = True
                        Calc_Wind_Press.AddBlank()
                        Calc_Wind_Press.AddLine(General_Hlp)
                        Calc_Wind_Press.AddBlank()
                    Else
                        DYNAMIC_FLEX = False
                    End If
                    Calc_Wind_Press.Add("Dynamic", "Is H>60 m and 0.25 Hz < no < 1 Hz?", Boolean_To_String(DYNAMIC_FLEX), "NONE", Unit_String, "NONE")
                Else
                    ' Without the override, the structure is dynamic only below 1 Hz, and then
                    ' only if h/w > 4 or h > 60 m. Example: No = 0.8 Hz, h = 40 m and w = 1.37 m
                    ' give h/w ≈ 29, so it is dynamic; any No of 1 Hz or more gives False whatever
                    ' the geometry.
                    If No < 1 And (h / w > 4 Or h > 60) Then
                        DYNAMIC_FLEX = True
                    Else
                        DYNAMIC_FLEX = False
                    End If
                    Calc_Wind_Press.Add("Dynamic", "Structure is dynamic if 0.25 Hz < No <1 Hz and (H/w>4 OR H>60 m)", Boolean_To_String(DYNAMIC_FLEX), "NONE", Unit_String, "NONE")
                End If

                ' Exposure at the full height h, used both for the mean hourly speed and for the
                ' coefficient of variation below.
                Dim CeH As Double = Calc_Ce(h, Exposure)
                Calc_Wind_Press.Add("CeH", "Exposure at the top of the stack: Para 4.1.7.8", CeH, "NONE", Unit_None3, "NONE")
                ' Example: the defaults Iw = 1.25 and q = 0.5 give 39.2*(0.625)^0.5 ≈ 31.0.
                Dim Ve = 39.2 * (Importance * q) ^ 0.5       'per NBCC (Eqn Para 4.1.7.8(3))
                ' Air density is taken from the governing mode's data and converted to metric for
                ' the speed formula that follows.
                Dim Rho = Mode.AirDens * Unit_Density_Small.Metric_Per_English

                'Find the maximum velocity at the top of the structure
                Dim V As Double = (2 * Importance * (q * 1000) * CeH / Rho) ^ 0.5

                ' Basis is rebuilt from q and Exposure on this read; the returned speed is in
                ' English units and also seeds the ASCE helper below.
                Dim V_3 As Double = Basis.Convert_Wind_Speed(3, 50, "ENGLISH")

                Calc_Wind_Press.AddBlank()
                Calc_Wind_Press.Add("Rho", "Air density", Rho, "METRIC", Unit_Density_Small)
                Calc_Wind_Press.Add("Vref", "Equivalent Wind Speed:  39.2 (Iw * q)^0.5  [14]", Ve, "METRIC", Unit_Velocity, "METRIC")
                Calc_Wind_Press.Add("Vh", "Mean Hourly Wind Speed @ Top:(2*Iw*q*CeH/Rho)^0.5 [Para 4.1.7.8]", V, "METRIC", Unit_Velocity, "METRIC")
                Calc_Wind_Press.Add("V3", "Equivalent speed for 3 sec gust, 50 yr Recurrence", V_3, "ENGLISH", Unit_Velocity, "METRIC")
                Calc_Wind_Press.AddBlank()
                '
                Calc_Wind_Press.Add("Vref", "Equivalent Wind Speed:  39.2 (Iw * q)^0.5 [14]", Ve, "METRIC", Unit_Velocity, "ENGLISH")
                Calc_Wind_Press.Add("Vh", "Mean Hourly Wind Speed @ Top:(2*Iw*q*CeH/Rho)^0.5 [Para 4.1.7.8]", V, "METRIC", Unit_Velocity, "ENGLISH")
                Calc_Wind_Press.Add("V3", "Equivalent speed for 3 sec gust, 50 yr Recurrence", V_3, "ENGLISH", Unit_Velocity, "ENGLISH")
                Calc_Wind_Press.AddBlank()

                'Structural Damping from Damp_Criteria
                Dim Bs = DampCriteria.Bs(Mode.ModeNum)
                ' Structural damping is looked up by the governing mode's number, so DampCriteria
                ' must hold an entry for that mode.
                Calc_Wind_Press.Add("Bs", "Structural Damping for Mode # " & Mode.ModeNum.ToString, Bs, "NONE", Unit_None4, "NONE")

                'Calculate the Aerodynamic Damping 
                '******************** ASCE ********* * * * *
                ASCE7.SetAll(V_3 * Unit_Velocity.English_Per_Metric,
                        "C", "II", True)

                Calc_Wind_Press.AddBlank()
                Calc_Wind_Press.AddLine("Calculate Aerodynamic Damping per ASCE 7-10:")
                ' The helper writes its own working rows into this report, because the report is
                ' passed as the last argument, and returns the aerodynamic damping ratio for the
                ' same mode; it was configured just above with the fixed arguments C, II and True.
                Dim Ba As Double = ASCE7.Calc_Ba(FEA, Mode, "NONE", Calc_Wind_Press)
                Calc_Wind_Press.AddBlank()

                'Total critical fraction of damping:   Beta =  Bs + Ba
                Dim Beta As Double = Bs + Ba
                ' Total damping ratio; it divides the resonant term in COV and weights the
                ' background term in the resonant response, so small values raise the gust factor.
                Calc_Wind_Press.Add("Beta", "Total Damping:  Bs + Ba", Beta, "NONE", Unit_None4, "NONE")
                Calc_Wind_Press.AddBlank()

                '****VVV ****
                'Calculate the turbulence factor
                Dim B As Double = Calc_Turbulence(h, w)
                ' h and w are passed ByRef but Calc_Turbulence only reads them.
                Calc_Wind_Press.Add("B", "Background Turbulence Factor [Para 4.1.7.8(4)]", B, "NONE", Unit_None3, "NONE")
                '****^^^ ****

                '**** Calculate the surface roughness factor
                Dim K As Double = Calc_K(Calc_Wind_Press)

                'Compute the size reduction factor (Para 4.1.7.8, Eq 21)
                Dim xh As Single = 1 / (1 + 8 * No * h / (3 * V))
                ' xh and xw are held as Single. Example: No = 0.8 Hz, h = 40 m, w = 1.37 m and V =
                ' 30 give xh = 1/(1 + 8*0.8*40/90) ≈ 0.26 and xw = 1/(1 + 10*0.8*1.37/30) ≈ 0.73.
                Dim xw As Single = 1 / (1 + 10 * No * w / V)
                ' Continuing the example: S = π/3*0.26*0.73 ≈ 0.20.
                Dim S As Double = Pi / 3 * xh * xw
                Calc_Wind_Press.Add("S", "Size reduction factor [Para 4.1.7.8(4)]", S, "NONE", Unit_None3, "NONE")

                'Compute  Parameter xo=1220*No/V [Para 4.1.7.8(4)]
                Dim xo As Double = 1220 * No / V
                ' Continuing the example: xo = 1220*0.8/30 ≈ 32.5; it rises with frequency and
                ' falls with wind speed.
                Calc_Wind_Press.Add("xo", "Parameter to calculate F [Para 4.1.7.8(4)]", xo, "NONE", Unit_None2, "NONE")

                '* '*Compute Gust Energy Ratio F [Para 4.1.7.8(4)]
                Dim F As Double = xo ^ 2 / (1 + xo ^ 2) ^ (4 / 3)
                ' Continuing the example: F = 32.5²/(1 + 32.5²)^(4/3) ≈ 1056/10770 ≈ 0.098.
                Calc_Wind_Press.Add("F", "Gust Energy Ratio [Para 4.1.7.8(4)]", F, "NONE", Unit_None3, "NONE")

                '*Compute Standard Deviation of the Resonant Response [Para 4.1.7.8(4)]
                Dim v_f As Double = No * ((S * F) / (S * F + Beta * B)) ^ 0.5
                ' The result never exceeds No and approaches it as Beta*B becomes small against
                ' S*F. Example: S*F = 0.02, Beta = 0.03 and B = 0.5 give 0.8*(0.02/0.035)^0.5 ≈
                ' 0.60.
                Calc_Wind_Press.Add("v", "No * (s * F / (S * F + Beta * B))^0.5  [Para 4.1.7.8(4)]", v_f, "NONE", Unit_None3, "NONE")

                '*Compute Coeff of Variation of Gust Wind Loading Ef
                Dim COV As Double = (((K / CeH) * (B + ((S * F) / Beta))) ^ 0.5)
                ' Continuing the example with K = 0.08 and CeH = 1.57: (0.08/1.57*(0.5 +
                ' 0.02/0.03))^0.5 ≈ (0.051*1.167)^0.5 ≈ 0.24.
                Calc_Wind_Press.Add("COV", "((K / Ce) * (B + s * F / Beta))^0.5 [Para 4.1.7.8(4)]", COV, "NONE", Unit_None3, "NONE")

                '*Compute Peak Factor of Loading Effect, g_p
                Dim gp As Double = (2 * Log(v_f * 3600)) ^ 0.5 + 0.577 / (2 * Log(v_f * 3600)) ^ 0.5
                ' Requires v_f*3600 above 1 for a real result. Continuing the example: v_f*3600 ≈
                ' 2180, 2*ln(2180) ≈ 15.4, root ≈ 3.92, plus 0.577/3.92 ≈ 0.15 gives gp ≈ 4.07.
                Calc_Wind_Press.Add("gp", "Peak Factor of Loading Effect [Para 4.1.7.8(4)]", gp, "NONE", Unit_None3, "NONE")

                '*Compute Gust Factors for Along-Wind Load (Cg)

                Dim Cg As Double
                ' Only the dynamic case uses the computed terms; continuing the example gives Cg =
                ' 1 + 4.07*0.24 ≈ 1.98, while a structure that is not dynamic always uses 2.
                If DYNAMIC_FLEX Then
                    Cg = 1 + gp * COV
                    Calc_Wind_Press.Add("Cg", "Dynamic Structure: 1 + gp * COV  [Para 4.1.7.8(4)]", Cg, "NONE", Unit_None3, "NONE")
                Else
                    Cg = 2
                    Calc_Wind_Press.Add("Cg", "Not a Dynamic Structure: 2", Cg, "NONE", Unit_None3, "NONE")
                End If

                'Define the arraylists tht we will need
                Dim Elevs As New ArrayList
                ' Parallel lists with one entry per riser element that become table columns. After
                ' the loop, Hts, Total_Areas and Forces each get a totals entry, so they end one
                ' entry longer than Elevs, Areas, Ces and Presses.
                Dim Ces As New ArrayList
                Dim Hts As New ArrayList
                Dim Areas As New ArrayList
                Dim Total_Areas As New ArrayList
                Dim Presses As New ArrayList
                Dim Forces As New ArrayList

                'Now find the wind loads at each elevation
                For A = 0 To FEA.RisElems.Count - 1
                    'Find the wind spans at each elevation
                    'First, we must determine the tributary height of the element
                    'We must express the data in Meters and kPa to calc pressues and forces
                    Dim re As Riser_Elements.clsRisElem = FEA.RisElems(A)
                    ' Element elevations are in feet from the model; each is converted to metres
                    ' where the pressure terms need them.
                    Dim Elev_Top = re.Elev
                    Dim Elev_Bot = FEA.RisElems.ElBot(re)

                    ' Despite its name, this is the element top plus the base distance, in metres,
                    ' so Ce is evaluated at each element's upper end.
                    Dim Elev_Center = (Elev_Top + FEA.RefElevs.Base_Dist) * 0.304801
                    ' Tributary height is the element's own length in metres; it is later the
                    ' divisor that turns the element force into a load per length.
                    Dim Trib_Ht = (Elev_Top - Elev_Bot) * 0.304801
                    Hts.Add(Trib_Ht)
                    ' Area is used as a width per unit height, so Trib_Ht*Area gives the element's
                    ' wind area in square metres.
                    Dim Area As Double = re.WindAreas.Total * 0.304801
                    Areas.Add(Area)
                    Dim Tot_Area As Double = Trib_Ht * Area
                    Total_Areas.Add(Tot_Area)

                    'Calculate the wind pressure at the center of the element
                    Dim Ce As Double = Calc_Ce(Elev_Center, Exposure)
                    Ces.Add(Ce)
                    ' Example: Iw = 1.25, q = 0.5, Ce = 1.2 and Cg = 1.98 give 1.25*0.5*1.2*1.98 ≈
                    ' 1.49.
                    Dim Press = Importance * q * Ce * Cg

                    ' The factor 1000 scales the pressure before it multiplies the area; Press =
                    ' 1.49 on 3 m² gives 4470. Below, Force/Trib_Ht is converted to lb/ft with
                    ' 0.2248 per newton and 3.2808 per metre and applied to FEA.Members(A), so
                    ' members and riser elements must share the same index order.
                    Dim Force As Double = 1000 * Press * Tot_Area
                    Forces.Add(Force)
                    Presses.Add(Press)

                    ' Elevs records the same top-of-element elevation used for Ce, so the table
                    ' shows the height at which each pressure was evaluated.
                    Elevs.Add(Elev_Center)

                    'Add wind load to the collection,  Force / (ft * .22480 / 3.28) -->  lb/ft
                    WindPress.Add(Press * Unit_WindPress.English_Per_Metric)
                    'Convert the force per length  (N/m)  ---> lb/ft
                    WindLoads.AddMembUni_lb_per_ft("Wind Load", FEA.Members(A).Num, Force / Trib_Ht * 0.22480851934364907 / 3.280829131138021, "Wind")
                Next
                'Add the totals

                Hts.Add(Arraylist_Summation(Hts))
                ' Totals are appended only to the summable columns; the table lays out the lists
                ' side by side, and the extra entry forms its last row.
                Total_Areas.Add(Arraylist_Summation(Total_Areas))
                Forces.Add(Arraylist_Summation(Forces))

                ' Elevation, pressure and force each appear twice, with the same metric data and
                ' different display units, so the table shows both systems.
                Dim TD As New clsTableData
                With TD
                    .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elevs, "METRIC", "METRIC")
                    .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Elevs, "METRIC", "ENGLISH")
                    .Cols.AddCol("Ht", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Hts, "METRIC", "METRIC")
                    .Cols.AddCol("Area", "", Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, Areas, "METRIC", "METRIC")
                    .Cols.AddCol("Total", "Area", Unit_Len_Big_2, HorizontalAlignment.Right, HorizontalAlignment.Center, Total_Areas, "METRIC", "METRIC")
                    .Cols.AddCol("Ce", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Ces, "METRIC", "METRIC")
                    .Cols.AddCol("Press", "", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, Presses, "METRIC", "ENGLISH")
                    .Cols.AddCol("Press", "", Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, Presses, "METRIC", "METRIC")
                    .Cols.AddCol("Force", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, Forces, "METRIC", "ENGLISH")
                    .Cols.AddCol("Force", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, Forces, "METRIC", "METRIC")

                    .SetAll("", "", "", 4, 85, Font_Normal, Font_Normal, True, True, False, True, False, HorizontalAlignment.Center, False)
                    .AddNote("Area       = Represents the effective width of each element incl shape factor")
                    .AddNote("Total Area = Total wind area for each element:  Area * Ht")
                    .AddNote("Ce         = Exposure factor based upon elevation [Para 4.1.7.8]")
                    .AddNote("Press      = Wind Pressure: q*Ce*Cg*Iw  (Shape factors incl in Wind Area) [Para 4.1.7.3]")
                    .AddNote("Force      = Press * Total Area")

                End With
                ' The table is the last item in the report; WindLoads and WindPress now hold one
                ' entry per riser element for later analysis.
                Calc_Wind_Press.AddTable(TD)

                Calc_Wind_Press.AddBlank()

            Catch ex As Exception
                Throw ex
            End Try
        End Function

#End Region

    End Class
#End Region

#Region "Vortex"
    Public Class clsVortex_NBCC15
    End Class
#End Region

#Region "Earthauake"
    ''' <summary>
    ''' Holds the spectral accelerations, PGA, importance, site class and force modification
    ''' factors, and distributes an equivalent static base shear over the stack. Seismic is the
    ''' entry point: it stores the model, reports PGAref and the six site coefficients, and runs
    ''' UseSimplified. When the simplified method is allowed, it fills SeismicLoads with a top joint
    ''' force and uniform member loads.
    ''' </summary>
    Public Class clsEQ_NBCC15
        Private _CodeName As String
        Private _CodeDesc As String
        ''' <summary>
        ''' Spectral acceleration at 0.2 s; the other SA_ fields hold the periods in their names
        ''' (0.5, 1.0, 2.0, 5.0 and 10.0 s), and each is multiplied by its matching site coefficient
        ''' in Calc_S.
        ''' </summary>
        Private _SA_02 As Double
        Private _SA_05 As Double
        Private _SA_10 As Double
        Private _SA_20 As Double
        Private _SA_50 As Double
        Private _SA_100 As Double
        ''' <summary>
        ''' Divisor in Calc_PGAref and scale of the reference value that selects the row in each
        ''' class D and E table.
        ''' </summary>
        Private _PGA As Double
        Private _PGV As Double
        ''' <summary>
        ''' Set only through SetAll, Clone and the property; the calculations here select on
        ''' SiteClass and IE instead.
        ''' </summary>
        Private _Category As String
        ''' <summary>
        ''' Letters A to F are offered on the form; A, B and C give constant coefficients, D and E
        ''' interpolate on PGAref, and any other value yields coefficients of 0.
        ''' </summary>
        Private _SiteClass As String
        ''' <summary>
        ''' Multiplies Param1 in UseSimplified and both base-shear formulas.
        ''' </summary>
        Private _IE As Double
        ''' <summary>
        ''' Rd and Ro multiply in the denominator of both base-shear formulas, so neither may be
        ''' zero; Defaults sets both to 1.
        ''' </summary>
        Private _Rd As Double
        Private _Ro As Double

        ''' <summary>
        ''' The parameters shadow the fields of the same names. Only seven values are set; SA_50,
        ''' SA_100, PGA, Rd and Ro keep their current values.
        ''' </summary>
        Public Sub SetAll(_SA_02 As Double, _SA_05 As Double, _SA_10 As Double, _SA_20 As Double,
                          _Category As String, _SiteClass As String, _IE As Double)
            SA_02 = _SA_02
            SA_05 = _SA_05
            SA_10 = _SA_10
            SA_20 = _SA_20
            Category = _Category
            SiteClass = _SiteClass
            IE = _IE
        End Sub

        ''' <summary> The seismic load assigned to the stack </summary>
        Private _SeismicLoads As New MembJointLoads.clsMembJointLoad_Collection

        ''' <summary>
        ''' Replaced by the model passed to Seismic; h, Calc_Ta and therefore UseSimplified and
        ''' Calc_Mv read this field.
        ''' </summary>
        Private _FEA As New Meca_RisFEA.clsRisFEA

        ''' <summary>
        ''' Built by UserInput_Setup and read by UserInput_GetFromForm and Seismic; the keys used in
        ''' both places must match.
        ''' </summary>
        Private _UserInput As clsUserInputCollection

#Region "Properties"
        Public Property UserInput As clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(value As clsUserInputCollection)
                _UserInput = value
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

        Public Property SA_02 As Double
            Get
                Return _SA_02
            End Get
            Set(value As Double)
                _SA_02 = value
            End Set
        End Property

        Public Property SA_05 As Double
            Get
                Return _SA_05
            End Get
            Set(value As Double)
                _SA_05 = value
            End Set
        End Property

        Public Property SA_10 As Double
            Get
                Return _SA_10
            End Get
            Set(value As Double)
                _SA_10 = value
            End Set
        End Property

        Public Property SA_20 As Double
            Get
                Return _SA_20
            End Get
            Set(value As Double)
                _SA_20 = value
            End Set
        End Property

        Public Property SA_50 As Double
            Get
                Return _SA_50
            End Get
            Set(value As Double)
                _SA_50 = value
            End Set
        End Property

        Public Property SA_100 As Double
            Get
                Return _SA_100
            End Get
            Set(value As Double)
                _SA_100 = value
            End Set
        End Property

        Public Property PGA As Double
            Get
                Return _PGA
            End Get
            Set(value As Double)
                _PGA = value
            End Set
        End Property

        Public Property PGV As Double
            Get
                Return _PGV
            End Get
            Set(value As Double)
                _PGV = value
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

        Public Property SiteClass As String
            Get
                Return _SiteClass
            End Get
            Set(value As String)
                _SiteClass = value
            End Set
        End Property

        Public Property IE As Double
            Get
                Return _IE
            End Get
            Set(value As Double)
                _IE = value
            End Set
        End Property

        Public Property SeismicLoads As MembJointLoads.clsMembJointLoad_Collection
            Get
                Return _SeismicLoads
            End Get
            Set(value As MembJointLoads.clsMembJointLoad_Collection)
                _SeismicLoads = value
            End Set
        End Property

        Public Property FEA As Meca_RisFEA.clsRisFEA
            Get
                Return _FEA
            End Get
            Set(value As Meca_RisFEA.clsRisFEA)
                _FEA = value
            End Set
        End Property

        Public Property Rd As Double
            Get
                Return _Rd
            End Get
            Set(value As Double)
                _Rd = value
            End Set
        End Property

        Public Property Ro As Double
            Get
                Return _Ro
            End Get
            Set(value As Double)
                _Ro = value
            End Set
        End Property

        ''' <summary>
        ''' Fraction of live load treated as seismic mass, 0 to 1 per the input instructions.
        ''' Defaults does not set it, so a new object starts at 0, while FileIO passes 0.6 as its
        ''' extra value.
        ''' </summary>
        Private _Fac_Live As Double
        Public Property Fac_Live As Double
            Get
                Return _Fac_Live
            End Get
            Set(value As Double)
                _Fac_Live = value
            End Set
        End Property

        ''' <summary>
        ''' Same rules as Fac_Live but for operating loads; a new object starts at 0 and FileIO
        ''' passes 0.6.
        ''' </summary>
        Private _Fac_Oper As Double
        Public Property Fac_Oper As Double
            Get
                Return _Fac_Oper
            End Get
            Set(value As Double)
                _Fac_Oper = value
            End Set
        End Property

#End Region

        Public Sub New()
            Defaults()
        End Sub

        ''' <summary>
        ''' All accelerations and PGA start at 0, so the site coefficient and PGAref calculations
        ''' meet a 0/0 ratio until real values are entered; CodeName, CodeDesc, Category and both
        ''' mass factors are left unchanged.
        ''' </summary>
        Public Sub Defaults()
            IE = 1.3
            SiteClass = "D"

            SA_02 = 0
            SA_05 = 0
            SA_10 = 0
            SA_20 = 0
            SA_50 = 0
            SA_100 = 0
            PGA = 0
            PGV = 0
            Rd = 1
            Ro = 1
        End Sub

        ''' <summary>
        ''' Writes the backing fields directly rather than through the properties, and carries the
        ''' UserInput collection over as well; SeismicLoads and FEA are the fresh ones the new
        ''' instance creates.
        ''' </summary>
        Public Function Clone() As clsEQ_NBCC15
            Dim retval As New clsEQ_NBCC15
            With retval
                ._CodeName = _CodeName
                ._CodeDesc = _CodeDesc
                ._SA_02 = _SA_02
                ._SA_05 = _SA_05
                ._SA_10 = _SA_10
                ._SA_20 = _SA_20
                ._SA_50 = _SA_50
                ._SA_100 = _SA_100
                ._PGA = _PGA
                ._PGV = _PGV
                ._Category = _Category
                ._SiteClass = _SiteClass
                ._IE = _IE
                ._Rd = _Rd
                ._Ro = _Ro
                ._UserInput = _UserInput
                .Fac_Live = Val(Fac_Live)
                .Fac_Oper = Val(Fac_Oper)
            End With
            Return retval
        End Function

        ''' <summary>
        ''' Adds rows keyed Sa(0.2) to Sa(10.0), PGA, IE, SiteClass, Rd, Ro, Fac_Live and Fac_Oper.
        ''' UserInput_GetFromForm reads them by the same keys, so renaming one key means renaming it
        ''' in both places. Unlike the wind version, it never resets values to Defaults.
        ''' </summary>
        Public Function UserInput_Setup() As clsUserInputCollection
            UserInput_Setup = New MecaInput.clsUserInputCollection
            Try
                With UserInput_Setup
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc)

                    ' One Instructions variable is reused; each reassignment below sets the help
                    ' text for the rows added after it.
                    Dim Instructions As String = "Values for Spectral resopnse accelerations can be found in NBCC Table C-2 for various locations throughout Canada."
                    .Add("Sa(0.2)", "Spectral Response Acceleration at 0.2 Sec Period", SA_02, "NONE", Unit_None3, "DOUBLE", Instructions)
                    .Add("Sa(0.5)", "Spectral Response Acceleration at 0.5 Sec Period", SA_05, "NONE", Unit_None3, "DOUBLE", Instructions)
                    .Add("Sa(1.0)", "Spectral Response Acceleration at 1.0 Sec Period", SA_10, "NONE", Unit_None3, "DOUBLE", Instructions)
                    .Add("Sa(2.0)", "Spectral Response Acceleration at 2.0 Sec Period", SA_20, "NONE", Unit_None3, "DOUBLE", Instructions)
                    .Add("Sa(5.0)", "Spectral Response Acceleration at 5.0 Sec Period", SA_50, "NONE", Unit_None3, "DOUBLE", Instructions)
                    .Add("Sa(10.0)", "Spectral Response Acceleration at 10.0 Sec Period", SA_100, "NONE", Unit_None3, "DOUBLE", Instructions)
                    .Add("PGA", "Peak Ground Accel Expressed as a ratio to Gravitational Accel", PGA, "NONE", Unit_None3, "DOUBLE", Instructions)
                    Instructions = MultiLine("Importance factors per Table 4.1.8.5:",
                                             "   ",
                                             "Importance Category",
                                             "-------------------",
                                             "Low            IE = 0.8",
                                             "Normal         IE = 1.0",
                                             "High           IE = 1.3",
                                             "Post_Disaster  IE = 1.5",
                                             "",
                                             "If unknown Recommend using 1.3")
                    .Add("IE", "Importance Factor for Earthquake Loads and Effects", IE, "NONE", Unit_None3, "DOUBLE", Instructions)
                    Instructions = MultiLine("Site Classification for Seismic Site Response per Table 4.1.8.4.A:",
                                                            " ",
                                                            "Site Class  ",
                                                            "--------------------",
                                                            "A = Hard Rock",
                                                            "B = Rock",
                                                            "C = Very Dense Soil and Soft Rock",
                                                            "D = Stiff Soil",
                                                            "E = Soft Soil",
                                                            "F = Other Soils")
                    Dim DD As New ArrayList
                    DD.Add("A")
                    DD.Add("B")
                    DD.Add("C")
                    DD.Add("D")
                    DD.Add("E")
                    DD.Add("F")
                    .AddDropDown("SiteClass", "Site Classification for Seismic Site Reponse {Table 4.1.8.4.A}", SiteClass, DD, Instructions, "ENGLISH")

                    Instructions = MultiLine("SFRS Ductility-Related Force Modification Factor Rd from Tabe 4.1.8.9:",
                                             "Recommend using Rd = 1, 'Other Cold-Formed SFRS(s) not defined elsewhere")
                    .Add("Rd", "SFRS Ductility-Related Force Mod Factor {Table 4.1.8.9}", Rd, "NONE", Unit_None2,
                                                "DOUBLE", Instructions)
                    Instructions = MultiLine("SFRS Overstrength-Related Force Modification Factor Ro from Tabe 4.1.8.9:",
                                             "Recommend using Ro = 1, 'Other Cold-Formed SFRS(s) not defined elsewhere")
                    .Add("Ro", "SFRS Overstrength-Related Force Mod Factor {Table 4.1.8.9}", Ro, "NONE", Unit_None2,
                                                "DOUBLE", Instructions)
                    Instructions = MultiLine("Enter a factor to apply to loads specified for the consideration as seismic masses.",
                                             "Enter 0 to have the load not considered as a seismic mass",
                                             "Enter 1 to have 100% of the load to be considered as a seismic mass",
                                             "Enter between 0 and 1 to have some fractional amount of the load considered as a seismic mass")
                    .Add("Fac_Live", "Factor to apply to Live loads to be treated as Mass", Fac_Live,
                         "ENGLISH", Unit_None3, "DOUBLE", Instructions)
                    .Add("Fac_Oper", "Factor to apply to operating loads to be treated as Masses", Fac_Oper, "ENGLISH", Unit_None3, "DOUBLE",
                         Instructions)
                End With
                'Save the results to the user input variable
                UserInput = UserInput_Setup
                Return UserInput_Setup
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Reads every value with the same Units argument, then assigns it through the properties;
        ''' it must follow UserInput_Setup, which created the keyed rows.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try
                'Get the values from the form
                SA_02 = UserInput.GetValFromDGV("Sa(0.2)", Units, dgv)
                SA_05 = UserInput.GetValFromDGV("Sa(0.5)", Units, dgv)
                SA_10 = UserInput.GetValFromDGV("Sa(1.0)", Units, dgv)
                SA_20 = UserInput.GetValFromDGV("Sa(2.0)", Units, dgv)
                SA_50 = UserInput.GetValFromDGV("Sa(5.0)", Units, dgv)
                SA_100 = UserInput.GetValFromDGV("Sa(10.0)", Units, dgv)
                PGA = UserInput.GetValFromDGV("PGA", Units, dgv)
                IE = UserInput.GetValFromDGV("IE", Units, dgv)
                SiteClass = UserInput.GetValFromDGV("SiteClass", Units, dgv)
                Rd = UserInput.GetValFromDGV("Rd", Units, dgv)
                Ro = UserInput.GetValFromDGV("Ro", Units, dgv)
                Fac_Live = UserInput.GetValFromDGV("Fac_Live", Units, dgv)
                Fac_Oper = UserInput.GetValFromDGV("Fac_Oper", Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' The spectral values and PGA pass no extra value to LineIO, while IE, SiteClass, Rd, Ro
        ''' and the two mass factors pass 1.3, D, 1, 1, 0.6 and 0.6; keys and order must stay
        ''' unchanged for saved files to load.
        ''' </summary>
        Friend Sub FileIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal readOrWrite As String)
            Try
                LineIO(objSR, objSW, readOrWrite, "EQ_NBCC15.SA_02", SA_02)
                LineIO(objSR, objSW, readOrWrite, "EQ_NBCC15.SA_05", SA_05)
                LineIO(objSR, objSW, readOrWrite, "EQ_NBCC15.SA_10", SA_10)
                LineIO(objSR, objSW, readOrWrite, "EQ_NBCC15.SA_20", SA_20)
                LineIO(objSR, objSW, readOrWrite, "EQ_NBCC15.SA_50", SA_50)
                LineIO(objSR, objSW, readOrWrite, "EQ_NBCC15.SA_100", SA_100)
                LineIO(objSR, objSW, readOrWrite, "EQ_NBCC15.PGA", PGA)
                LineIO(objSR, objSW, readOrWrite, "EQ_NBCC15.IE", IE, 1.3)
                LineIO(objSR, objSW, readOrWrite, "EQ_NBCC15.SITECLASS", SiteClass, "D")
                LineIO(objSR, objSW, readOrWrite, "EQ_NBCC15.Rd", Rd, 1)
                LineIO(objSR, objSW, readOrWrite, "EQ_NBCC15.Ro", Ro, 1)
                LineIO(objSR, objSW, readOrWrite, "EQ_NBCC15.FAC_LIVE", Fac_Live, 0.6)
                LineIO(objSR, objSW, readOrWrite, "EQ_NBCC15.FAC_OPER", Fac_Oper, 0.6)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

#Region "Seismic"
        ''' <summary>
        ''' Site coefficient for Sa(0.2). Classes A, B and C are constants; D and E are tabulated
        ''' against PGAref at steps of 0.1 and held at their end values below 0.1 and above 0.5; any
        ''' other class gives 0. Example: class D with PGAref 0.15 lies halfway between 1.24 and
        ''' 1.09, giving 1.165. PGAref is recomputed on every call.
        ''' </summary>
        Private Function Calc_F02(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            'Calculate F(0.2), Site Coefficient based upon Sa(0.2)
            'Refer to Table 4.1.8.4.B
            'Intermediate values of PGAref require linear interpolation

            Try
                'Need PGA ref
                Dim PGAref As Double = Calc_PGAref()

                'Determine the value based upon the site class
                Dim retval As Double
                ' Fac is passed to Interpolate and its value afterwards becomes the result; as a
                ' Single it holds about seven significant digits before widening to Double.
                Dim Fac As Single
                If SiteClass = "A" Then
                    retval = 0.69
                ElseIf SiteClass = "B" Then
                    retval = 0.77
                ElseIf SiteClass = "C" Then
                    retval = 1
                ElseIf SiteClass = "D" Then
                    ' Each band excludes its lower edge and includes its upper edge, so PGAref =
                    ' 0.2 falls in the 0.1 to 0.2 band and returns that band's end value.
                    If PGAref <= 0.1 Then
                        'At or below table
                        retval = 1.24
                    ElseIf PGAref >= 0.5 Then
                        retval = 0.9
                    ElseIf PGAref > 0.1 And PGAref <= 0.2 Then
                        Interpolate(1.24, Fac, 1.09, 0.1, PGAref, 0.2)
                        retval = Fac
                    ElseIf PGAref > 0.2 And PGAref <= 0.3 Then
                        Interpolate(1.09, Fac, 1, 0.2, PGAref, 0.3)
                        retval = Fac
                    ElseIf PGAref > 0.3 And PGAref <= 0.4 Then
                        Interpolate(1, Fac, 0.94, 0.3, PGAref, 0.4)
                        retval = Fac
                    ElseIf PGAref > 0.4 And PGAref <= 0.5 Then
                        Interpolate(0.94, Fac, 0.9, 0.4, PGAref, 0.5)
                        retval = Fac
                    End If
                ElseIf SiteClass = "E" Then
                    If PGAref <= 0.1 Then
                        retval = 1.64
                    ElseIf PGAref >= 0.5 Then
                        retval = 0.85
                    ElseIf PGAref > 0.1 And PGAref <= 0.2 Then
                        Interpolate(1.64, Fac, 1.24, 0.1, PGAref, 0.2)
                        retval = Fac
                    ElseIf PGAref > 0.2 And PGAref <= 0.3 Then
                        Interpolate(1.24, Fac, 1.05, 0.2, PGAref, 0.3)
                        retval = Fac
                    ElseIf PGAref > 0.3 And PGAref <= 0.4 Then
                        Interpolate(1.05, Fac, 0.93, 0.3, PGAref, 0.4)
                        retval = Fac
                    ElseIf PGAref > 0.4 And PGAref <= 0.5 Then
                        Interpolate(0.93, Fac, 0.85, 0.4, PGAref, 0.5)
                        retval = Fac
                    End If
                Else
                    ' Class F or any unrecognised letter yields 0, which zeroes the matching
                    ' spectral point in Calc_S and Param1 in UseSimplified.
                    retval = 0
                End If

                ' The row is written only when a report is passed in; Seismic calls each
                ' coefficient once with its report for display and again without one for the
                ' calculations.
                If Not Output Is Nothing Then
                    Output.Add("Fa_02", "Site Coefficient based upon Sa(0.2) per Table 4.1.8.4.B",
                               retval, "NONE", Unit_None2)
                End If

                Return retval
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Same structure as Calc_F02 with the Sa(0.5) values. Example: class D with PGAref 0.25
        ''' lies halfway between 1.3 and 1.2, giving 1.25, and class E at PGAref 0.05 returns the
        ''' held end value 2.47.
        ''' </summary>
        Private Function Calc_F05(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            'Calculate F(0.5), Site Coefficient based upon Sa(0.5)
            'Refer to Table 4.1.8.4.C
            'Intermediate values of PGAref require linear interpolation

            Try
                'Need PGA ref
                Dim PGAref As Double = Calc_PGAref()

                'Determine the value based upon the site class
                Dim retval As Double
                Dim Fac As Single
                '
                If SiteClass = "A" Then
                    retval = 0.57
                ElseIf SiteClass = "B" Then
                    retval = 0.65
                ElseIf SiteClass = "C" Then
                    retval = 1
                ElseIf SiteClass = "D" Then
                    If PGAref <= 0.1 Then
                        'At or below table
                        retval = 1.47
                    ElseIf PGAref >= 0.5 Then
                        retval = 1.1
                    ElseIf PGAref > 0.1 And PGAref <= 0.2 Then
                        Interpolate(1.47, Fac, 1.3, 0.1, PGAref, 0.2)
                        retval = Fac
                    ElseIf PGAref > 0.2 And PGAref <= 0.3 Then
                        Interpolate(1.3, Fac, 1.2, 0.2, PGAref, 0.3)
                        retval = Fac
                    ElseIf PGAref > 0.3 And PGAref <= 0.4 Then
                        Interpolate(1.2, Fac, 1.14, 0.3, PGAref, 0.4)
                        retval = Fac
                    ElseIf PGAref > 0.4 And PGAref <= 0.5 Then
                        Interpolate(1.14, Fac, 1.1, 0.4, PGAref, 0.5)
                        retval = Fac
                    End If
                ElseIf SiteClass = "E" Then
                    If PGAref <= 0.1 Then
                        retval = 2.47
                    ElseIf PGAref >= 0.5 Then
                        retval = 1.17
                    ElseIf PGAref > 0.1 And PGAref <= 0.2 Then
                        Interpolate(2.47, Fac, 1.8, 0.1, PGAref, 0.2)
                        retval = Fac
                    ElseIf PGAref > 0.2 And PGAref <= 0.3 Then
                        Interpolate(1.8, Fac, 1.48, 0.2, PGAref, 0.3)
                        retval = Fac
                    ElseIf PGAref > 0.3 And PGAref <= 0.4 Then
                        Interpolate(1.48, Fac, 1.3, 0.3, PGAref, 0.4)
                        retval = Fac
                    ElseIf PGAref > 0.4 And PGAref <= 0.5 Then
                        Interpolate(1.3, Fac, 1.17, 0.4, PGAref, 0.5)
                        retval = Fac
                    End If
                Else
                    retval = 0
                End If

                If Not Output Is Nothing Then
                    Output.Add("Fa_05", "Site Coefficient based upon Sa(0.5) per Table 4.1.8.4.C",
                               retval, "NONE", Unit_None2)
                End If
                Return retval
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Same structure as Calc_F02 with the Sa(1.0) values; Calc_Fv returns this. Example: class
        ''' E with PGAref 0.35 lies halfway between 1.74 and 1.53, giving 1.635.
        ''' </summary>
        Private Function Calc_F10(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            'Calculate F(1.0), Site Coefficient based upon Sa(1.0)
            'Refer to Table 4.1.8.4.D
            'Intermediate values of PGAref require linear interpolation

            Try
                'Need PGA ref
                Dim PGAref As Double = Calc_PGAref()

                'Determine the value based upon the site class
                Dim retval As Double
                Dim Fac As Single
                '
                If SiteClass = "A" Then
                    retval = 0.57
                ElseIf SiteClass = "B" Then
                    retval = 0.63
                ElseIf SiteClass = "C" Then
                    retval = 1
                ElseIf SiteClass = "D" Then
                    If PGAref <= 0.1 Then
                        'At or below table
                        retval = 1.55
                    ElseIf PGAref >= 0.5 Then
                        retval = 1.21
                    ElseIf PGAref > 0.1 And PGAref <= 0.2 Then
                        Interpolate(1.55, Fac, 1.39, 0.1, PGAref, 0.2)
                        retval = Fac
                    ElseIf PGAref > 0.2 And PGAref <= 0.3 Then
                        Interpolate(1.39, Fac, 1.31, 0.2, PGAref, 0.3)
                        retval = Fac
                    ElseIf PGAref > 0.3 And PGAref <= 0.4 Then
                        Interpolate(1.31, Fac, 1.25, 0.3, PGAref, 0.4)
                        retval = Fac
                    ElseIf PGAref > 0.4 And PGAref <= 0.5 Then
                        Interpolate(1.25, Fac, 1.21, 0.4, PGAref, 0.5)
                        retval = Fac
                    End If
                ElseIf SiteClass = "E" Then
                    If PGAref <= 0.1 Then
                        retval = 2.81
                    ElseIf PGAref >= 0.5 Then
                        retval = 1.39
                    ElseIf PGAref > 0.1 And PGAref <= 0.2 Then
                        Interpolate(2.81, Fac, 2.08, 0.1, PGAref, 0.2)
                        retval = Fac
                    ElseIf PGAref > 0.2 And PGAref <= 0.3 Then
                        Interpolate(2.08, Fac, 1.74, 0.2, PGAref, 0.3)
                        retval = Fac
                    ElseIf PGAref > 0.3 And PGAref <= 0.4 Then
                        Interpolate(1.74, Fac, 1.53, 0.3, PGAref, 0.4)
                        retval = Fac
                    ElseIf PGAref > 0.4 And PGAref <= 0.5 Then
                        Interpolate(1.53, Fac, 1.39, 0.4, PGAref, 0.5)
                        retval = Fac
                    End If
                Else
                    retval = 0
                End If

                If Not Output Is Nothing Then
                    Output.Add("Fa_10", "Site Coefficient based upon Sa(1.0) per Table 4.1.8.4.D",
                               retval, "NONE", Unit_None2)
                End If


                Return retval
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Same structure as Calc_F02 with the Sa(2.0) values. Example: class D with PGAref 0.45
        ''' lies halfway between 1.31 and 1.27, giving 1.29, and above 0.5 it holds 1.27.
        ''' </summary>
        Private Function Calc_F20(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            'Calculate F(2.0), Site Coefficient based upon Sa(2.0)
            'Refer to Table 4.1.8.4.E
            'Intermediate values of PGAref require linear interpolation

            Try
                'Need PGA ref
                Dim PGAref As Double = Calc_PGAref()

                'Determine the value based upon the site class
                Dim retval As Double
                Dim Fac As Single
                '
                If SiteClass = "A" Then
                    retval = 0.58
                ElseIf SiteClass = "B" Then
                    retval = 0.63
                ElseIf SiteClass = "C" Then
                    retval = 1
                ElseIf SiteClass = "D" Then
                    If PGAref <= 0.1 Then
                        'At or below table
                        retval = 1.57
                    ElseIf PGAref >= 0.5 Then
                        retval = 1.27
                    ElseIf PGAref > 0.1 And PGAref <= 0.2 Then
                        Interpolate(1.57, Fac, 1.44, 0.1, PGAref, 0.2)
                        retval = Fac
                    ElseIf PGAref > 0.2 And PGAref <= 0.3 Then
                        Interpolate(1.44, Fac, 1.36, 0.2, PGAref, 0.3)
                        retval = Fac
                    ElseIf PGAref > 0.3 And PGAref <= 0.4 Then
                        Interpolate(1.36, Fac, 1.31, 0.3, PGAref, 0.4)
                        retval = Fac
                    ElseIf PGAref > 0.4 And PGAref <= 0.5 Then
                        Interpolate(1.31, Fac, 1.27, 0.4, PGAref, 0.5)
                        retval = Fac
                    End If
                ElseIf SiteClass = "E" Then
                    If PGAref <= 0.1 Then
                        retval = 2.9
                    ElseIf PGAref >= 0.5 Then
                        retval = 1.58
                    ElseIf PGAref > 0.1 And PGAref <= 0.2 Then
                        Interpolate(2.9, Fac, 2.24, 0.1, PGAref, 0.2)
                        retval = Fac
                    ElseIf PGAref > 0.2 And PGAref <= 0.3 Then
                        Interpolate(2.24, Fac, 1.92, 0.2, PGAref, 0.3)
                        retval = Fac
                    ElseIf PGAref > 0.3 And PGAref <= 0.4 Then
                        Interpolate(1.92, Fac, 1.72, 0.3, PGAref, 0.4)
                        retval = Fac
                    ElseIf PGAref > 0.4 And PGAref <= 0.5 Then
                        Interpolate(1.72, Fac, 1.58, 0.4, PGAref, 0.5)
                        retval = Fac
                    End If
                Else
                    retval = 0
                End If

                If Not Output Is Nothing Then
                    Output.Add("Fa_20", "Site Coefficient based upon Sa(2.0) per Table 4.1.8.4.E",
                               retval, "NONE", Unit_None2)
                End If


                Return retval
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Same structure as Calc_F02 with the Sa(5.0) values. Example: class E with PGAref 0.15
        ''' lies halfway between 2.93 and 2.4, giving 2.665.
        ''' </summary>
        Private Function Calc_F50(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            'Calculate F(5.0), Site Coefficient based upon Sa(5.0)
            'Refer to Table 4.1.8.4.F
            'Intermediate values of PGAref require linear interpolation

            Try
                'Need PGA ref
                Dim PGAref As Double = Calc_PGAref()

                'Determine the value based upon the site class
                Dim retval As Double
                Dim Fac As Single
                '
                If SiteClass = "A" Then
                    retval = 0.61
                ElseIf SiteClass = "B" Then
                    retval = 0.64
                ElseIf SiteClass = "C" Then
                    retval = 1
                ElseIf SiteClass = "D" Then
                    If PGAref <= 0.1 Then
                        'At or below table
                        retval = 1.58
                    ElseIf PGAref >= 0.5 Then
                        retval = 1.34
                    ElseIf PGAref > 0.1 And PGAref <= 0.2 Then
                        Interpolate(1.58, Fac, 1.48, 0.1, PGAref, 0.2)
                        retval = Fac
                    ElseIf PGAref > 0.2 And PGAref <= 0.3 Then
                        Interpolate(1.48, Fac, 1.41, 0.2, PGAref, 0.3)
                        retval = Fac
                    ElseIf PGAref > 0.3 And PGAref <= 0.4 Then
                        Interpolate(1.41, Fac, 1.37, 0.3, PGAref, 0.4)
                        retval = Fac
                    ElseIf PGAref > 0.4 And PGAref <= 0.5 Then
                        Interpolate(1.37, Fac, 1.34, 0.4, PGAref, 0.5)
                        retval = Fac
                    End If
                ElseIf SiteClass = "E" Then
                    If PGAref <= 0.1 Then
                        retval = 2.93
                    ElseIf PGAref >= 0.5 Then
                        retval = 1.84
                    ElseIf PGAref > 0.1 And PGAref <= 0.2 Then
                        Interpolate(2.93, Fac, 2.4, 0.1, PGAref, 0.2)
                        retval = Fac
                    ElseIf PGAref > 0.2 And PGAref <= 0.3 Then
                        Interpolate(2.4, Fac, 2.14, 0.2, PGAref, 0.3)
                        retval = Fac
                    ElseIf PGAref > 0.3 And PGAref <= 0.4 Then
                        Interpolate(2.14, Fac, 1.96, 0.3, PGAref, 0.4)
                        retval = Fac
                    ElseIf PGAref > 0.4 And PGAref <= 0.5 Then
                        Interpolate(1.96, Fac, 1.84, 0.4, PGAref, 0.5)
                        retval = Fac
                    End If
                Else
                    retval = 0
                End If

                If Not Output Is Nothing Then
                    Output.Add("Fa_50", "Site Coefficient based upon Sa(5.0) per Table 4.1.8.4.F",
                               retval, "NONE", Unit_None2)
                End If


                Return retval
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Same structure as Calc_F02 with the Sa(10.0) values; Calc_S uses it for both the 10 s
        ''' and 999 s points. Example: class D with PGAref 0.05 holds 1.49, and class E with PGAref
        ''' 0.6 holds 1.79.
        ''' </summary>
        Private Function Calc_F100(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            'Calculate F(10.0), Site Coefficient based upon Sa(10.0)
            'Refer to Table 4.1.8.4.G
            'Intermediate values of PGAref require linear interpolation

            Try
                'Need PGA ref
                Dim PGAref As Double = Calc_PGAref()

                'Determine the value based upon the site class
                Dim retval As Double
                Dim Fac As Single
                '
                If SiteClass = "A" Then
                    retval = 0.67
                ElseIf SiteClass = "B" Then
                    retval = 0.69
                ElseIf SiteClass = "C" Then
                    retval = 1
                ElseIf SiteClass = "D" Then
                    If PGAref <= 0.1 Then
                        'At or below table
                        retval = 1.49
                    ElseIf PGAref >= 0.5 Then
                        retval = 1.31
                    ElseIf PGAref > 0.1 And PGAref <= 0.2 Then
                        Interpolate(1.49, Fac, 1.41, 0.1, PGAref, 0.2)
                        retval = Fac
                    ElseIf PGAref > 0.2 And PGAref <= 0.3 Then
                        Interpolate(1.41, Fac, 1.37, 0.2, PGAref, 0.3)
                        retval = Fac
                    ElseIf PGAref > 0.3 And PGAref <= 0.4 Then
                        Interpolate(1.37, Fac, 1.34, 0.3, PGAref, 0.4)
                        retval = Fac
                    ElseIf PGAref > 0.4 And PGAref <= 0.5 Then
                        Interpolate(1.34, Fac, 1.31, 0.4, PGAref, 0.5)
                        retval = Fac
                    End If
                ElseIf SiteClass = "E" Then
                    If PGAref <= 0.1 Then
                        retval = 2.52
                    ElseIf PGAref >= 0.5 Then
                        retval = 1.79
                    ElseIf PGAref > 0.1 And PGAref <= 0.2 Then
                        Interpolate(2.52, Fac, 2.18, 0.1, PGAref, 0.2)
                        retval = Fac
                    ElseIf PGAref > 0.2 And PGAref <= 0.3 Then
                        Interpolate(2.18, Fac, 2.0, 0.2, PGAref, 0.3)
                        retval = Fac
                    ElseIf PGAref > 0.3 And PGAref <= 0.4 Then
                        Interpolate(2.0, Fac, 1.88, 0.3, PGAref, 0.4)
                        retval = Fac
                    ElseIf PGAref > 0.4 And PGAref <= 0.5 Then
                        Interpolate(1.88, Fac, 1.79, 0.4, PGAref, 0.5)
                        retval = Fac
                    End If
                Else
                    retval = 0
                End If

                If Not Output Is Nothing Then
                    Output.Add("Fa_100", "Site Coefficient based upon Sa(10.0) per Table 4.1.8.4.G",
                               retval, "NONE", Unit_None2)
                End If


                Return retval
            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Passes the optional report through, so a call with a report writes the Fa_02 row.
        ''' </summary>
        Private Function Calc_Fa(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            'Calc_Fa
            'Fa = Fa(0.2)

            Return Calc_F02(Output)
        End Function

        ''' <summary>
        ''' Passes the optional report through, so a call with a report writes the Fa_10 row.
        ''' </summary>
        Private Function Calc_Fv(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            'Fv = Fv(1.0)

            Return Calc_F10(Output)
        End Function

        ''' <summary>
        ''' Stack height only, without the base distance that Calc_Wind_Press adds; it reads the FEA
        ''' field, so Seismic must have stored a model first.
        ''' </summary>
        Private Function h() As Double
            'Return the overall height of the structure in meters
            Return FEA.RisElems.StackHt * 0.304801
        End Function

        ''' <summary>
        ''' Decides whether the equivalent static method applies. Check1 passes when IE*Fa*Sa(0.2)
        ''' &lt; 0.35, and Check2 when the height is under 60 m and Ta is under 2 s; either one is
        ''' enough. Rows go to a local collection that is appended to _Output only if it is
        ''' supplied. Example: IE 1.3, Fa 1.24 and Sa(0.2) 0.2 give 0.322, so Check1 passes.
        ''' </summary>
        Private Function UseSimplified(Optional ByRef _Output As clsOutput_Collection = Nothing) As Boolean
            'Verify that the Equivalent Static Force procedure can be used

            Dim Output As New clsOutput_Collection

            Try

                'Site Class, Coefficients for Seismic Force
                'Short Period Spectral Acceleration
                Dim Fa As Double = Calc_Fa()
                'Site Coefficient for 1 sec for 
                Dim Fv As Double = Calc_Fv()

                Output.AddLine("Verify that Equivalent Static Force Procedure can be Used {4.1.8.11}")

                ' Fa here is the 0.2 s site coefficient, so Param1 rises with both site softness
                ' and the short-period acceleration.
                Dim Param1 As Double = IE * Fa * SA_02
                Output.Add("Param1", "Paramater per 4.1.8.7(a)  IE * Fa * Sa(0.2)", Param1, "NONE", Unit_None3)

                Dim Check1 As Boolean = False
                Dim Check2 As Boolean = False
                ' A check row is written only when that check passes; a failing check shows no
                ' row, only the combined message below.
                If Param1 < 0.35 Then
                    Check1 = True
                    Output.Add("Check1", "Is Param1 < 0.35  {Para 4.1.8.7(a)}", Boolean_To_String(Check1), "NONE", Unit_String)
                End If

                ' Ta reads the model's modes, so FEA must already be set by Seismic.
                Dim Ta = Calc_Ta()
                If h() < 60 And Ta < 2 Then
                    Check2 = True
                    Output.Add("Check2", "Is h < 60 m And Ta < 2 sec?", Boolean_To_String(Check2), "NONE", Unit_String)
                End If

                Output.AddBlank()
                ' Not binds tighter than And, so this branch runs only when both checks failed;
                ' the method then returns False and Seismic skips the load distribution.
                If Not Check1 And Not Check2 Then
                    'Exit Calc since no other procedure is allowed
                    Output.AddLine("Since neither Check1 Or Check2 are true, the structure can Not be analyzed", Color.Red)
                    Output.AddLine("using the simplified procedure.  BribeLor does Not handle the detailed", Color.Red)
                    Output.AddLine("analysis at this time.", Color.Red)
                    UseSimplified = False
                Else
                    Output.AddLine("Since either Check1 Or Check2 are true, the structure can be analyzed ", Color.Green)
                    Output.AddLine("using the equivalent Static Force procedure described in 4.1.8.11", Color.Green)
                    Output.AddBlank()
                    UseSimplified = True
                End If


                ' The local rows are merged into the caller's report only now, after both checks
                ' and the verdict are written.
                If Not _Output Is Nothing Then
                    _Output.Add(Output)
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Builds a table of periods and accelerations from each site coefficient times its Sa
        ''' value, then looks up T with ArrayList_Lookup. Periods run down from 999 to 0: the 999 s
        ''' entry repeats the 10 s value and the 0 s entry repeats the 0.2 s value, so any T from 0
        ''' to 999 falls between two points. Example: T = 1.5 s lies halfway between the 2 s and 1 s
        ''' values.
        ''' </summary>
        Private Function Calc_S(ByVal T As Double, Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            'Calculate the design spectral acceleration values, S, per Para 4.1.8.4.(9)
            'Linear interpolation is used

            Dim Fa = Calc_Fa()
            Dim Fv = Calc_Fv()

            Dim T_Vals As New ArrayList
            Dim Accels As New ArrayList
            Try
                'Define the values
                T_Vals.Add(999)
                Accels.Add(Calc_F100() * SA_100)
                T_Vals.Add(10)
                Accels.Add(Calc_F100() * SA_100)
                T_Vals.Add(5)
                Accels.Add(Calc_F50() * SA_50)
                T_Vals.Add(2)
                Accels.Add(Calc_F20() * SA_20)
                T_Vals.Add(1)
                Accels.Add(Calc_F10() * SA_10)
                T_Vals.Add(0.5)
                Accels.Add(Calc_F05() * SA_05)
                ' The 0.2 s point takes the larger of F(0.2)*Sa(0.2) and F(0.5)*Sa(0.5), so the
                ' short-period plateau never drops below the 0.5 s value.
                Dim Sa02 As Double = MaxVal(Calc_F02() * SA_02,
                                  Calc_F05() * SA_05)
                T_Vals.Add(0.2)
                Accels.Add(Sa02)
                T_Vals.Add(0)
                Accels.Add(Sa02)
                ' The lookup returns an Object, which CDbl converts to the Double result.
                Dim retval As Double = CDbl(ArrayList_Lookup(T_Vals, Accels, T))

                If Not Output Is Nothing Then
                    Output.Add("S(Ta)", "Design Spectral acceleration values from Para 4.1.8.4(9)",
                               retval, "NONE", Unit_None3)
                End If

                Return retval
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Ta is the period of the model's MinPeriodFirstMode; UseSimplified, Calc_Mv and Seismic
        ''' each call this, and each call queries the model again.
        ''' </summary>
        Private Function Calc_Ta(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try
                'Fundamental Period
                Dim Mode = FEA.DynModes.MinPeriodFirstMode
                Dim retval = CDbl(Mode.Period)

                If Not Output Is Nothing Then
                    Output.Add("Ta", "Lowest period of First mode of vibration",
                               retval, "NONE", Unit_Period)
                End If

                Return retval
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Uses 0.8*PGA when Sa(0.2)/PGA &lt; 2, and PGA otherwise. Example: PGA 0.3 with Sa(0.2)
        ''' 0.5 gives a ratio of 1.67 and a PGAref of 0.24, while Sa(0.2) 0.7 gives 2.33 and 0.3.
        ''' With PGA = 0, the Double division gives infinity or NaN, neither is below 2, so PGAref
        ''' is 0 and the class D and E tables return their lowest-PGA values.
        ''' </summary>
        Private Function Calc_PGAref(Optional ByRef output As clsOutput_Collection = Nothing) As Double
            Dim ratio As Double = SA_02 / PGA
            If ratio < 2 Then
                'Use lower value
                Dim PGA_ref As Double = 0.8 * PGA
                If Not output Is Nothing Then
                    output.Add("PGAref", "Used in Tables 4.1.8.4B-I, Since Sa02/PGA < 2 --> 0.8 * PGA",
                               PGA_ref, "ENGLISH", Unit_None2)
                End If
                Return PGA_ref
            Else
                'use PGA
                Dim PGA_ref As Double = PGA
                If Not output Is Nothing Then
                    output.Add("PGAref", "Used in Tables 4.1.8.4B-I, Since Sa02/PGA >= 2 --> PGA",
                               PGA_ref, "ENGLISH", Unit_None2)
                End If
                Return PGA_ref
            End If
        End Function

        ''' <summary>
        ''' Higher mode factor from the ratio Sa(0.2)/Sa(5.0) and Ta. A ratio up to 5 gives 1. The
        ''' 5-20, 20-40 and 40-65 bands first interpolate in Ta for the factor at each band edge,
        ''' then in ratio between them. Example: ratio 30 and Ta 1.5 give edges of 1.09 and 1.47,
        ''' then 1.28. If both values are 0 the ratio is NaN, no branch matches and 0 is returned.
        ''' </summary>
        Private Function Calc_Mv(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Dim ratio As Double = SA_02 / SA_50
            ' Ta is fetched before the Try and is used in every band except a ratio of 5 or less.
            Dim Ta As Double = Calc_Ta()
            Dim retval As Double
            Try
                'Check to see if Ta is required
                If ratio <= 5 Then
                    'Set the higher mode factor to 1
                    retval = 1
                ElseIf ratio >= 65 Then
                    'Use worse case regardless of Ta
                    If Ta <= 0.5 Then
                        ' For ratios of 65 and above, the factor follows 1, 1.55 and 2.25 at 0.5,
                        ' 1 and 2 s regardless of how large the ratio grows.
                        retval = 1
                    ElseIf Ta >= 2 Then
                        retval = 2.25
                    ElseIf Ta > 0.5 And Ta <= 1 Then
                        retval = InterpolateFunc(1, 1.55, 0.5, Ta, 1)
                    ElseIf Ta > 1 Then
                        retval = InterpolateFunc(1.55, 2.25, 1, Ta, 2)
                    End If

                ElseIf ratio > 5 And ratio <= 20 Then
                    ' In the 5-20 band the low edge stays at 1 for every Ta, so only the high
                    ' edge's rise to 1.18 makes Mv grow with the ratio.
                    Dim Mv_Lo, Mv_Hi As Double
                    If Ta <= 0.5 Then
                        Mv_Lo = 1
                        Mv_Hi = 1
                        retval = InterpolateFunc(Mv_Lo, Mv_Hi, 5, ratio, 20)
                    ElseIf Ta >= 2 Then
                        Mv_Lo = 1
                        Mv_Hi = 1.18
                        retval = InterpolateFunc(Mv_Lo, Mv_Hi, 5, ratio, 20)
                    ElseIf Ta > 0.5 And Ta <= 1 Then
                        Mv_Lo = InterpolateFunc(1, 1, 0.5, Ta, 1)
                        Mv_Hi = InterpolateFunc(1, 1, 0.5, Ta, 1)
                        retval = InterpolateFunc(Mv_Lo, Mv_Hi, 5, ratio, 20)
                    ElseIf Ta > 1 And Ta <= 2 Then
                        Mv_Lo = InterpolateFunc(1, 1, 1, Ta, 2)
                        Mv_Hi = InterpolateFunc(1, 1.18, 1, Ta, 2)
                        retval = InterpolateFunc(Mv_Lo, Mv_Hi, 5, ratio, 20)
                    ElseIf Ta > 2 Then
                        Mv_Lo = 1
                        Mv_Hi = 1.18
                        retval = InterpolateFunc(Mv_Lo, Mv_Hi, 5, ratio, 20)
                    End If

                ElseIf ratio > 20 And ratio <= 40 Then
                    Dim Mv_Lo, Mv_Hi As Double
                    If Ta <= 0.5 Then
                        Mv_Lo = 1
                        Mv_Hi = 1
                        retval = InterpolateFunc(Mv_Lo, Mv_Hi, 20, ratio, 40)
                    ElseIf Ta >= 2 Then
                        Mv_Lo = 1.18
                        Mv_Hi = 1.75
                        retval = InterpolateFunc(Mv_Lo, Mv_Hi, 20, ratio, 40)
                    ElseIf Ta > 0.5 And Ta <= 1 Then
                        Mv_Lo = InterpolateFunc(1, 1, 0.5, Ta, 1)
                        Mv_Hi = InterpolateFunc(1, 1.19, 0.5, Ta, 1)
                        retval = InterpolateFunc(Mv_Lo, Mv_Hi, 20, ratio, 40)
                    ElseIf Ta > 1 And Ta <= 2 Then
                        Mv_Lo = InterpolateFunc(1, 1.18, 1, Ta, 2)
                        Mv_Hi = InterpolateFunc(1.19, 1.75, 1, Ta, 2)
                        retval = InterpolateFunc(Mv_Lo, Mv_Hi, 20, ratio, 40)
                    ElseIf Ta > 2 Then
                        Mv_Lo = 1.18
                        Mv_Hi = 1.75
                        retval = InterpolateFunc(Mv_Lo, Mv_Hi, 20, ratio, 40)
                    End If

                ElseIf ratio > 40 And ratio <= 65 Then
                    ' In the 40-65 band, Ta ≥ 2 is tested last, so it also covers every period
                    ' above 2 s.
                    Dim Mv_Lo, Mv_Hi As Double
                    If Ta <= 0.5 Then
                        Mv_Lo = 1
                        Mv_Hi = 1
                        retval = InterpolateFunc(Mv_Lo, Mv_Hi, 40, ratio, 65)
                    ElseIf Ta > 0.5 And Ta <= 1 Then
                        Mv_Lo = InterpolateFunc(1, 1.19, 0.5, Ta, 1)
                        Mv_Hi = InterpolateFunc(1, 1.55, 0.5, Ta, 1)
                        retval = InterpolateFunc(Mv_Lo, Mv_Hi, 40, ratio, 65)
                    ElseIf Ta > 1 And Ta <= 2 Then
                        Mv_Lo = InterpolateFunc(1.19, 1.75, 1, Ta, 2)
                        Mv_Hi = InterpolateFunc(1.55, 2.25, 1, Ta, 2)
                        retval = InterpolateFunc(Mv_Lo, Mv_Hi, 40, ratio, 65)
                    ElseIf Ta >= 2 Then
                        Mv_Lo = 1.75
                        Mv_Hi = 2.25
                        retval = InterpolateFunc(Mv_Lo, Mv_Hi, 40, ratio, 65)
                    End If
                End If

                If Not Output Is Nothing Then
                    Output.Add("Mv", "Higher Mode Factor   {'Other System per Table 4.1.8.11}",
                               retval, "NONE", Unit_None2)
                End If
                Return retval
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Seismic entry point. It stores the model, writes the inputs, Ta, PGAref and the six site
        ''' coefficients, then runs UseSimplified. When that allows it, each cylinder element's
        ''' weight and mid-height give the base shear V, a top force Ft and a share Fx for each
        ''' element; these go into SeismicLoads as a joint load and uniform member loads. Otherwise
        ''' it writes a message and adds no loads.
        ''' </summary>
        Public Function Seismic(ByVal _FEA As Meca_RisFEA.clsRisFEA, ByVal Units As String,
                                ByRef TOC As clsTOC_Collection) As clsOutput_Collection
            'Calculate the seismic loading per NBCC 2015

            Try
                Seismic = New clsOutput_Collection
                ' Must come first: Ta, the height check and the element loop all read the FEA
                ' field.
                FEA = _FEA

                'Create the header
                Dim HDR1 As String = "Seismic Loads per NBCC 2015"
                Dim Sub_Hdr As String = "National Building Code of Canada (NBCC) 2015 Seismic Analysis"
                Dim Sub_Hdr2 As String = "All seismic loads are based upon the lowest period calculated for Mode 1."
                Seismic.AddHdr(HDR1, Sub_Hdr, Sub_Hdr2, "NEUTRAL",
                               HorizontalAlignment.Center, Nothing, 12, FontStyle.Bold)

                'calculates seismic loads per The National Building Code of Canada 
                Seismic.AddBlank()
                'Setup the data structures
                If UserInput Is Nothing Then UserInput_Setup()
                ' UserInput_Setup runs only when no collection exists, so an edited grid is what
                ' the report echoes.
                Seismic.Add(UserInput.Output(Units))
                Seismic.AddBlank()

                'Site Class, Coefficients for Seismic Force
                'Short Period Spectral Acceleration
                Dim Fa As Double = Calc_F02()
                'Site Coefficient for 1 sec for 
                Dim Fv As Double = Calc_Fv()
                Dim Ta As Double = Calc_Ta(Seismic)
                'Find the fundamental period of Mode 1.
                Calc_PGAref(Seismic)
                ' These calls only write rows to the report; the values the calculation uses are
                ' recomputed inside UseSimplified, Calc_S and Calc_Mv.
                Calc_F02(Seismic)
                Calc_F05(Seismic)
                Calc_F10(Seismic)
                Calc_F20(Seismic)
                Calc_F50(Seismic)
                Calc_F100(Seismic)
                Seismic.AddBlank()

                ' Its rows, including the verdict, are added to this report whichever way it
                ' decides.
                Dim Simple As Boolean = UseSimplified(Seismic)

                If Simple Then
                    ' Design spectral acceleration at the fundamental period, from the curve built
                    ' in Calc_S.
                    Dim S_Ta As Double = Calc_S(Ta, Seismic)
                    Dim Mv As Double = Calc_Mv(Seismic)

                    ' Running total of element weights; after the loop it equals TotWx.
                    Dim TilesTotalMass As Double = 0
                    'Now find the seismic masses at each elevation

                    Dim Wx As New ArrayList
                    Dim hx As New ArrayList
                    Dim Wx_x_hx As New ArrayList
                    Dim W_Res As New ArrayList

                    For A = 0 To FEA.RisElems.Count - 1
                        Dim RM As Meca_FEA.clsMemb = FEA.Members(A)
                        Dim RE As Riser_Elements.clsRisElem = FEA.RisElems(A)
                        Dim Elev_Top As Double = RE.Elev
                        Dim Elev_Bot As Double = FEA.RisElems.ElBot(RE)
                        ' Mid-height in feet; unlike the wind loop, this uses the true midpoint of
                        ' the element and no base distance.
                        Dim Elev_Center As Double = 0.5 * (Elev_Top + Elev_Bot)
                        Dim El As Double = Elev_Top - Elev_Bot
                        ' Only CYLINDER and MODIFIED CYLINDER members add entries, so the four
                        ' lists grow only for those elements.
                        If (RM.MembType = "CYLINDER" Or RM.MembType = "MODIFIED CYLINDER") Then
                            'Only add cylinders.  (Modified appears to be cylinders with stiffening ribs)
                            Dim MemTribMass As Double = FEA.Masses.EffMembMass_lb_per_in(RM.Num, FEA.Members, FEA.Joints, True, True) * RM.Length
                            ' Mass per inch from the model times the member length gives the
                            ' element weight; both True flags are passed through to
                            ' EffMembMass_lb_per_in as they are.
                            TilesTotalMass += MemTribMass
                            Wx.Add(MemTribMass)
                            hx.Add(Elev_Center)
                            Wx_x_hx.Add(MemTribMass * Elev_Center)
                            ' Element height, later the divisor that turns each element's Fx into
                            ' a load per unit length.
                            W_Res.Add(El)
                        End If
                    Next
                    'Add total mass
                    Dim TotWx As Double = Arraylist_Summation(Wx)
                    Seismic.Add("W", "Total Weight of Structure", TotWx, "ENGLISH", Unit_Force)

                    'The simplified procedure follows 'CoolingTowerBook_Part1B.pdf.  The lateral force is calculated.
                    '   see Para 4.1.8.11(2)

                    Dim V1 As Double = S_Ta * Mv * IE * TotWx / (Rd * Ro)
                    ' Example: S(Ta) 0.3, Mv 1, IE 1.3, W 100000 and Rd = Ro = 1 give V1 = 39000,
                    ' in the same force units as W.
                    Seismic.Add("V1", "Mimimum Lateral Force: S(Ta)*Mv*IE*W/(Rd*Ro) {4.1.8.11(2)}",
                                V1, "ENGLISH", Unit_Force)
                    ' Continuing the example with Sa(2.0) = 0.1: Vmin = 0.1*1*1.3*100000 = 13000.
                    Dim Vmin = SA_20 * Mv * IE * TotWx / (Rd * Ro)
                    Seismic.Add("Vmin", "V not less than: Sa(2.0)*Mv*Ie*W/(Rd*Ro)  {4.1.8.11(2c)}",
                                Vmin, "ENGLISH", Unit_Force)

                    ' Continuing the example, V = 39000; Vmin only governs when Sa(2.0) exceeds
                    ' S(Ta).
                    Dim V_Base = Max(V1, Vmin)
                    Seismic.Add("V", "The greater of V1 or Vmin", V_Base, "ENGLISH", Unit_Force)

                    'Ft is zero when Ta is less than 0.7 sec

                    'Find Ft1
                    Dim Ft1 As Double = 0.07 * Ta * V_Base
                    ' Continuing the example with Ta = 1.2 s: Ft1 = 0.07*1.2*39000 = 3276.
                    Seismic.Add("Ft1", "Force acting at the topof the structure  {Para 4.1.8.11(6)}",
                                Ft1, "ENGLISH", Unit_Force)
                    'Find Max Ft
                    Dim Ftmax As Double = 0.25 * V_Base
                    ' Continuing the example: Ftmax = 0.25*39000 = 9750, so Ft1 governs.
                    Seismic.Add("Ftmax", "Ft need not exceed 0.25*V   {Para 4.1.8.11(6)}",
                                Ftmax, "ENGLISH", Unit_Force)
                    Dim Ft As Double
                    ' Below 0.7 s, Ft is 0 and no top load is added; otherwise the smaller of Ft1
                    ' and Ftmax is used, and a positive value is applied as a joint load at
                    ' FEA.Joints(0).
                    If Ta < 0.7 Then
                        'Use zero
                        Ft = 0
                        Seismic.Add("Ft", "Since Ta < 0.7 sec, then Ft can be taken as zero {4.1.8.11(6)}",
                                Ft, "ENGLISH", Unit_None2)
                    Else
                        'Find the lessor
                        Ft = Min(Ft1, Ftmax)
                        Seismic.Add("Ft", "The lessor of Ft1 or Ftmax",
                                 Ft, "ENGLISH", Unit_Force)
                    End If
                    'Add the joint load at the top of the structure.  It is applied at the vertical centerline of the towers
                    If Ft > 0 Then SeismicLoads.AddJointLd("Seismic Ft Load at top", FEA.Joints(0).Num, Ft, "Seismic")

                    'Calculate the Fx to be applied to each element per NCBC
                    ' Fx = (V - Ft) * Wx * hx / (Summation(Wx*hx))  {4.1.8.11}
                    Dim Wx_x_hx_Sum As Double = Arraylist_Summation(Wx_x_hx)
                    ' Each element's share of V - Ft is its Wx*hx over the sum, so the shares
                    ' together add back to V - Ft and higher, heavier elements take more.
                    Dim Fx As New ArrayList
                    For A = 0 To FEA.RisElems.Count - 1
                        Dim RE As Riser_Elements.clsRisElem = FEA.RisElems(A)
                        Dim Elev_Top As Double = RE.Elev
                        Dim Elev_Bot As Double = FEA.RisElems.ElBot(RE)
                        ' The ArrayList item is an Object, converted to Double on assignment; the
                        ' index A is shared with RisElems and Members.
                        Dim CurWx_x_hx As Double = Wx_x_hx(A)
                        ' Example: an element whose Wx*hx is 30 percent of the sum, with V = 39000
                        ' and Ft = 3276, gets 0.3*35724 ≈ 10717.
                        Dim CurFx As Double = (V_Base - Ft) * CurWx_x_hx / Wx_x_hx_Sum
                        Fx.Add(CurFx)

                        ' Spreads the element force over its height, and the result is applied as
                        ' a uniform load on the member at the same index.
                        Dim F_w As Double = CurFx / W_Res(A)
                        SeismicLoads.AddMembUni_lb_per_ft("Seismic Load", FEA.Members(A).Num, F_w, "Seismic")
                    Next

                    'Add the totals
                    Wx.Add(Arraylist_Summation(Wx))
                    ' Totals are appended after the loads are applied, so the extra entries feed
                    ' only the report table.
                    Fx.Add(Arraylist_Summation(Fx))
                    Wx_x_hx.Add(Arraylist_Summation(Wx_x_hx))

                    ' hx gets no total row, so its column is one entry shorter than the three
                    ' columns that do.
                    Dim TD As New clsTableData
                    With TD
                        .Cols.AddCol("hx", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, hx, "ENGLISH", Units)
                        .Cols.AddCol("Wx", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, Wx, "ENGLISH", Units)
                        .Cols.AddCol("Wx*hx", "", Unit_Moment, HorizontalAlignment.Right, HorizontalAlignment.Center, Wx_x_hx, "ENGLISH", Units)
                        .Cols.AddCol("Fx", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, Fx, "ENGLISH", Units)

                        .SetAll("", "", "", 14, 85, Font_Normal, Font_Normal, True, True, True, True, False, HorizontalAlignment.Center, False)
                        .AddNote("Fx  = (V - Ft) * Wx * hx / (Summation(Wx*hx))  {4.1.8.11}")
                    End With
                    Seismic.AddTable(TD)

                Else
                    ' Reached when UseSimplified returns False; SeismicLoads gets no new loads,
                    ' and the base shear, Ft and Fx rows are absent from the report.
                    Seismic.AddLine("This stack requires a detailed procedure, and BribeLor currently only handles Simlified", Color.Red, HorizontalAlignment.Center)
                End If

                Seismic.AddBlank()

                Return Seismic
            Catch ex As Exception
                Throw ex
            End Try
        End Function

#End Region
    End Class
#End Region

#Region "Stress"
    ''' <summary>
    ''' Holds no inputs; StdLoadCombinations works entirely from the arguments passed to it.
    ''' </summary>
    Public Class clsStress_NBCC15

        Public Sub New()

        End Sub

        Public Function UserInput_Setup(ByVal Units As String) As clsUserInputCollection
            UserInput_Setup = New clsUserInputCollection
        End Function

        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)

        End Sub

        Public Sub FileIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String)

        End Sub

        ''' <summary>
        ''' Appends combinations to Combos: 1.4D, six wind cases with dead 1.25 or 0.9, live 1.5 or
        ''' 0.5 and wind 0.4 or 1.4, then D+W; unless the seismic code is None, it adds D+E and
        ''' D+0.67E. StressFac depends on the basis of the wind and seismic loads, explanatory lines
        ''' go to Combos.Description, and a single disclaimer is added at the end if any branch
        ''' asked for one.
        ''' </summary>
        Public Sub StdLoadCombinations(ByRef Combos As Meca_Loading.clsLoadCombo_Collection, ByVal IsGuyed As Boolean, ByVal IsHot As Boolean,
                                       ByVal Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria, ByVal Codes As Module_Codes.clsCodes)
            'Set and save the Stress Factor
            Dim StressFac As Double
            ' Used only as the value the wind conversion's ASD flag is compared against.
            Dim ASD As Boolean = True
            Dim Wind As Boolean

            Dim LoadFacs As New Meca_Loading.clsLoadFac_Collection
            Dim Disclaimer As Boolean = False

            Combos.Automatic = True
            Try

                Wind = False
                StressFac = 1
                Combos.Description.Add("Wind Combinations:")

                ' When the wind conversion is flagged ASD, Combos.ASD is set False and StressFac
                ' stays 1; otherwise StressFac becomes 1/1.5 ≈ 0.667 and Combos.ASD keeps its
                ' current value.
                If Codes.WindConversion.ASD = ASD Then
                    Combos.ASD = False
                    'Wind loads are ASD
                    StressFac = 1
                    With Combos.Description
                        ' A disclaimer is requested only when some other wind code produced the
                        ' loads; NBCC wind loads get the explanation alone.
                        If Codes.Wind = "Code_Wind_NBCC15" Then
                            .Add("  Load combinations are determined per NBCC, which assumes a Limit States Analysis.")
                            .Add("  Since STS is being used for the stress analysis and it assumes an ASD analysis,")
                            .Add("  we use a lower Stress Factor of 1 to correlate the limit states load ")
                            .Add("  combinations to the ASD stress basis.")
                        Else
                            .Add("  Wind loads are based upon service loads (ASD) and NBCC is based upon")
                            .Add("  the wind loads being service laods ASD.  Apply load combinations per NBCC.")
                            Disclaimer = True
                        End If
                    End With
                Else
                    'Wind is ultimate  (NBCC)
                    StressFac = 1 / 1.5
                    With Combos.Description
                        .Add("  Wind loads are based upon Ultimate loads, and NBCC assumes that the wind loads")
                        .Add("  are per NBCC, which are based upon ASD.  Since Ultimate loads are generally ")
                        .Add("  1.5 times higher, this inconsistency is handled by using a stress factor ")
                        .Add("  of 1 / 1.5 = 0.67")
                    End With
                End If

                'Add the standard combinations
                LoadFacs.Add("Dead", 1.4)
                ' A clone is passed so that the Clear that follows can reuse LoadFacs for the next
                ' combination.
                Combos.AddStandard("1.4 * D", True, False, StressFac,
                                   LoadFacs.Clone)
                LoadFacs.Clear()

                LoadFacs.AddDead(1.25)
                LoadFacs.AddLive(1.5)
                LoadFacs.AddWind(0.4)
                ' IsGuyed is handed to AddGuyorSelf with each wind case; the same factors serve
                ' guyed and self-supporting stacks.
                Combos.AddGuyorSelf("1.25*D+1.5L+0.4W", True, False, StressFac,
                                    LoadFacs.Clone, IsGuyed)
                LoadFacs.Clear()
                LoadFacs.AddDead(0.9)
                LoadFacs.AddLive(1.5)
                LoadFacs.AddWind(0.4)
                Combos.AddGuyorSelf("0.9*D+1.5*L+0.4*W", True, False, StressFac,
                                    LoadFacs.Clone, IsGuyed)
                LoadFacs.Clear()
                LoadFacs.AddDead(1.25)
                LoadFacs.AddLive(0.5)
                LoadFacs.AddWind(0.4)
                Combos.AddGuyorSelf("1.25*D+0.5L+0.4W", True, False, StressFac,
                                    LoadFacs.Clone, IsGuyed)
                LoadFacs.Clear()

                LoadFacs.AddDead(0.9)
                LoadFacs.AddLive(0.5)
                LoadFacs.AddWind(0.4)
                Combos.AddGuyorSelf("0.9*D+0.5*L+0.4*W", True, False, StressFac,
                                    LoadFacs.Clone, IsGuyed)
                LoadFacs.Clear()

                LoadFacs.AddDead(1.25)
                LoadFacs.AddLive(0.5)
                LoadFacs.AddWind(1.4)
                Combos.AddGuyorSelf("1.25*D+0.5L+1.4W", True, False, StressFac,
                                    LoadFacs.Clone, IsGuyed)
                LoadFacs.Clear()
                LoadFacs.AddDead(0.9)
                LoadFacs.AddLive(0.5)
                LoadFacs.AddWind(1.4)
                Combos.AddGuyorSelf("0.9*D+0.5*L+1.4*W", True, False, StressFac,
                                    LoadFacs.Clone, IsGuyed)


                'All wind loads combined.  Since based upon ULTIMATE loads, they
                '   Apply 1.0 to D+W and 0.6667 to 1.0D+0.67W
                '   to bring the Ultimate wind loads implied in the Technical basis
                '   down to service loads
                Wind = True
                ' Reset to 1 for D+W whatever factor the wind basis chose above; the seismic Case
                ' Else branch keeps this 1 for D+E.
                StressFac = 1

                LoadFacs.Clear()
                LoadFacs.AddDead(1)
                LoadFacs.AddWind(1)
                Combos.AddGuyorSelf("D+W", False, True, StressFac,
                                    LoadFacs.Clone, IsGuyed)


                ' Seismic combinations are skipped entirely when no seismic code is selected, so
                ' neither D+E case nor its description lines appear.
                If Not (Codes.Seismic = "Code_Seismic_None") Then
                    Combos.Description.Add("")
                    Combos.Description.Add("Seismic Combinations:")

                    Dim basis = Codes.SeismicBasis

                    Select Case basis
                        ' ASD seismic loads raise StressFac to 1.5 for D+E; the description line
                        ' prints the value used.
                        Case "ASD"
                            'Seismic loads are ASD
                            StressFac = 1.5
                            With Combos.Description
                                .Add(" Seismic loads have been applied which are service (ASD) loads, and NBCC")
                                .Add("  is based upon Ultimate loads.  Since ultimate loads are generally 1.5 ")
                                .Add("  times higher than service loads,  the Stress Factor is multiplied by 1.5")
                                .Add("  to account for the inconsistency:  SF = " & StressFac.ToString)
                            End With
                        ' StressFac is not reassigned here, so D+E keeps the 1 set before D+W;
                        ' loads from another seismic code also request the disclaimer.
                        Case Else
                            'Seismic loads are ultimate

                            If Codes.Seismic = "Code_Seismic_NBCC15" Then
                                With Combos.Description
                                    .Add("  The load combinations are applied per NBCC")
                                End With
                            Else
                                With Combos.Description
                                    .Add("  The seismic loads are Ultimate loads, which is consistent with the")
                                    .Add("  NBCC seismic loading which is also ultimate.  Therefore, the load ")
                                    .Add("  combinations are applied per NBCC")
                                End With
                                Disclaimer = True
                            End If

                    End Select

                    LoadFacs.Clear()
                    LoadFacs.AddDead(1)
                    LoadFacs.AddSeismic(1)
                    Combos.AddGuyorSelf("D+E", True, False, StressFac,
                                        LoadFacs.Clone, IsGuyed)

                    'All seismic loads combined.  Since based upon ULTIMATE loads, they
                    '   Apply 1.0 to D+E and 0.66667 to 1.0D+0.67E
                    '   to bring the Ultimate seismic loads implied in the Technical basis
                    '   down to service loads
                    LoadFacs.Clear()
                    LoadFacs.AddDead(1)
                    LoadFacs.AddSeismic(2 / 3)
                    ' Passes a fixed stress factor of 1 and scales seismic by 2/3, so this case
                    ' ignores the StressFac chosen by the basis.
                    Combos.AddGuyorSelf("D+0.67E", False, True, 1, LoadFacs.Clone, IsGuyed)

                End If
                ' Added once, even when both the wind and seismic branches set the flag.
                If Disclaimer Then
                    Combos.AddDisclaimer()
                End If

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Friend Function Clone() As Code_Indian.clsStress_Indian
            Dim retval As New Code_Indian.clsStress_Indian
            With retval
            End With
            Return retval
        End Function
    End Class
#End Region

End Module
