' Holds the seismic design inputs of clsEQ_Euro and turns them into a design spectral acceleration
' for a given natural period. UserInput_Setup builds the input grid definition and stores it in
' UserInput, which UserInput_GetFromForm then uses to read each entry from a DataGridView back
' into the class fields, so Setup has to run first. FileIO reads or writes the same fields through
' LineIO under keys built from the prefix "EQ_EURO.". Tb, Tc, Td and S pick corner periods and a
' soil factor from the Ground and Shape fields, falling back to the Custom_ fields for any other
' ground. Calc_Sd combines these with ag, q and Beta piecewise over the period.
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Collections
Imports System.Math
Imports devDept
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports MecaLibrary
Imports MecaLibrary.Constants
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaUnits

Partial Public Module Code_Euro


    Partial Public Class clsEQ_Euro

        ''' <summary>
        ''' Builds the input definition, where each Add or AddDropDown passes a key, a label, the
        ''' field's current value, a unit and a type string, plus help text where one is given.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As clsUserInputCollection
            Dim ui As New clsUserInputCollection
            Try
                With ui
                    ' The first row is a TITLE row showing CodeDesc rather than an editable value.
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc, "", "")
                    ' The first argument of each Add is the key that UserInput_GetFromForm later
                    ' passes to GetValFromDGV, so a key changed here must be changed there too.
                    .Add("ag", "Design ground acceleration on type A ground", ag, "ENGLISH", Unit_None3, "INTEGER", "", "", "")

                    ' The four importance class strings offered in the drop-down; the chosen
                    ' string is stored in Importance under the key "I".
                    Dim I_List As New ArrayList
                    I_List.Add("I")
                    I_List.Add("II")
                    I_List.Add("III")
                    I_List.Add("IV")

                    Dim str As String
                    str = MultiLine("EN 1998-6: Table 4.1 Importance classes for towers, masts and chimneys:", " ", _
                    "Importance Class       Description",
                    "----------------       -----------------------------------------------------------------------------",
"      I                Chimney of minor importance for public safety",
"      II               Chimney not belonging to classes I, III or IV",
"      III              Chimney whose collapse may affect surrounding buildings or areas likely to",
"                       be crowded with people.",
"      IV               Chimneys whose integrity is of vital importance to maintain operational civil",
"                       protection services (water supply systems, an electrical power plants, ",
"                       telecommunications, hospitals).")
                    ' The help text in str is rebuilt before each drop-down, so each drop-down
                    ' gets its own table.
                    .AddDropDown("I", "Importance Class", Importance, I_List, str, "ENGLISH", "", "")


                    ' Any Ground string outside A to E, including "Custom", sends Tb, Tc, Td and S
                    ' to the Custom_ fields.
                    Dim Ground_List As New ArrayList
                    Ground_List.Add("A")
                    Ground_List.Add("B")
                    Ground_List.Add("C")
                    Ground_List.Add("D")
                    Ground_List.Add("E")
                    Ground_List.Add("Custom")

                    str = MultiLine("EN 1998-1:  Table 3.1 Ground Types", _
                    "",
                    "Ground Type     Description  ",
                    "-----------     -----------------------------------------",
"    A           Rock or othre rock like geological formation, including at most 5 m of",
"                weaker material at the surface. ",
"    B           Deposits of very dense sand, gravel, or very stiff clay, at least several tens",
"                of meters in thickness, characterised by a gradual increase of mechanical ",
"                properties with depth.",
"    C           Deep deposits of dense or medium-dense sand, gravel or stiff clay with thickness",
"                from several tens to many hundreds of meters.",
"    D           Deposits of loose-to-medium cohesionless soil (With or without some soft cohesive",
"                layers), or of predominately soft-to-firm cohesive soil.",
"    E           A soil profile consisting of a surface alluvium layer with vs values of type C or",
"                D and thickness varying between about 5 m and 20 m, underlain by stiffer material",
"                with vs > 800 m/s",
"    Custom      User specifies the parameters Tb, Tc, Td and S")
                    .AddDropDown("Ground", "Type of Ground", Ground, Ground_List, str, "ENGLISH", "", "")

                    ' Only the two shape constants are offered, and the period and soil functions
                    ' test Shape against Shape_Type1 alone, so any other value is treated as the
                    ' second shape.
                    Dim Shape_List As New ArrayList
                    Shape_List.Add(Shape_Type1)
                    Shape_List.Add(Shape_Type2)

                    str = MultiLine("Shape of the elastic Response spectrum EN 1998-1 Para 3.2.2.2:", _
                                        "",
                                        "   Type 2:  If the earthquakes that contribute most to the seismic hazard defined for the site for the purpose",
                                        "            of probabilistic hazard assessment have a surface-wave magnitude, Ms, not greater than 5.5.",
                                        "         ",
                                        "   Type 1:  If Type 2 criteria isn't met.")
                    .AddDropDown("Shape", "Shape of the Spectrum [EN 1998-1 Para 3.2.2.2]", Shape, Shape_List, str, "ENGLISH", "", "")

                    str = MultiLine("EN 1998-6 Para 3.3 Behavior Factor:", _
                                            "",
                            "Chimneys designed for elastic behaviour until the Ultimate Limit State may be apprpriate, use q = 1.5",
                             "",
                            "Design for elastic behaviour may be based on the elastic response spectrum with q = 1.0 and the values",
                            "of damping which are chosen to be appropriate for the particular accordance with 4.2.4")
                    ' q divides every branch of Calc_Sd except the Beta floor, so it must be
                    ' non-zero.
                    .Add("q", "Behaviour Factor [EN 1998-6 Para 3.3]", q, "ENGLISH", Unit_None3, "SINGLE", str, "", "")

                    ' Beta times ag is the lower bound that Calc_Sd applies for periods above Tc.
                    .Add("Beta", "Lower bound factor for the horizontal design spectrum", Beta, "ENGLISH", Unit_None3, "SINGLE", _
                         "The value can be found in the National Annex, but the recommended value is 0.2", "", "")

                    .Add("n", "Damping Correction factor", n, "ENGLISH", Unit_None3, "SINGLE", _
                         "Per EN 1998-1 Para 3.2.2, use a reference value of n=1 for 5% viscous damping.", "", "")

                    ' This TITLE row only separates the custom entries on the grid; the values
                    ' below are read back whatever Ground is, but they are consulted only when
                    ' Ground falls outside A to E.
                    .Add("", "The Following entries are only required if Custom is selected for the ground", "", "ENGLISH", Unit_None3, "TITLE", "", "", "")

                    .Add("S", "The Soil Factor (Custom Soil Only)", Custom_S, "ENGLISH", Unit_None3, "SINGLE", _
                            "This entry is only used if 'Custom' Ground type is selected", "", "")

                    ' Tb, Tc and Td carry Unit_Sec, unlike the other factors, which are unitless.
                    .Add("Tb", "Lower limit of the period of the constant spectral acceleration (Custom Ground Only)", Custom_Tb, "ENGLISH", Unit_Sec, "SINGLE", _
                         "This entry is only used if 'Custom' Ground type is selected", "", "")
                    .Add("Tc", "Upper limit of the period of the constant spectral acceleration (Custom Ground Only)", Custom_Tc, "ENGLISH", Unit_Sec, "SINGLE", _
                         "This entry is only used if 'Custom' Ground type is selected", "", "")
                    .Add("Td", "Beginning of constant displ response range of the spectrum (Custom Ground Only)", Custom_Td, "ENGLISH", Unit_Sec, "SINGLE", _
                         "This entry is only used if 'Custom' Ground type is selected", "", "")


                    ' One help text is shared by Fac_Live and Fac_Oper.
                    Dim strMass As String
                    strMass = MultiLine("Enter a factor to apply to loads specified for the consideration as seismic masses.", _
                                        "Enter 0 to have the load not considered as a seismic mass", _
                                        "Enter 1 to have 100% of the load to be considered as a seismic mass", _
                                        "Enter between 0 and 1 to have some fractional amount of the load considered as a seismic mass")
                    .Add("Fac_Live", "Factor to apply to Live loads to be treated as Mass", Fac_Live, "ENGLISH", Unit_None3, _
                         "DOUBLE", strMass, "", "")

                    .Add("Fac_Oper", "Factor to apply to operating loads to be treated as Masses", Fac_Oper, "ENGLISH", Unit_None3, _
                         "DOUBLE", strMass, "", "")


                End With

                ' Storing the collection in UserInput is what lets UserInput_GetFromForm look up
                ' entries by key afterwards.
                UserInput = ui
                Return ui
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Copies each grid value into its field using the keys set in UserInput_Setup; UserInput
        ''' must already hold that collection.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try
                Me.Ground = UserInput.GetValFromDGV("Ground", Units, dgv)
                Me.ag = UserInput.GetValFromDGV("ag", Units, dgv)
                Me.Importance = UserInput.GetValFromDGV("I", Units, dgv)
                Me.q = UserInput.GetValFromDGV("q", Units, dgv)
                Me.Shape = UserInput.GetValFromDGV("Shape", Units, dgv)
                Me.Beta = UserInput.GetValFromDGV("Beta", Units, dgv)
                ' The custom values are read even when a standard ground is chosen, and the period
                ' and soil functions ignore them unless Ground reaches Case Else.
                Me.Custom_S = UserInput.GetValFromDGV("S", Units, dgv)
                Me.Custom_Tb = UserInput.GetValFromDGV("Tb", Units, dgv)
                Me.Custom_Tc = UserInput.GetValFromDGV("Tc", Units, dgv)
                Me.Custom_Td = UserInput.GetValFromDGV("Td", Units, dgv)
                Me.Fac_Live = UserInput.GetValFromDGV("Fac_Live", Units, dgv)
                Me.Fac_Oper = UserInput.GetValFromDGV("Fac_Oper", Units, dgv)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub


        ''' <summary>
        ''' Reads or writes the fields depending on readOrWrite, using one list of LineIO calls for
        ''' both directions so the keys and their order match either way.
        ''' </summary>
        Friend Sub FileIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal readOrWrite As String)
            Try
                Dim cls As String
                ' Each key is this prefix joined with a suffix naming the field, so altering the
                ' prefix changes every key.
                cls = "EQ_EURO."

                ' The last argument of each call is a literal for that field: 1.5 for q, 1 for ag,
                ' "III" and "D" for Importance and Ground, 0.2 for Beta, Shape_Type1 for Shape, 0
                ' for the Custom_ fields and 0.6 for both mass factors.
                LineIO(objSR, objSW, readOrWrite, cls & ".q", q, 1.5)

                LineIO(objSR, objSW, readOrWrite, cls & ".ag", ag, 1)

                LineIO(objSR, objSW, readOrWrite, cls & ".Importance", Importance, "III")
                LineIO(objSR, objSW, readOrWrite, cls & ".Ground", Ground, "D")
                LineIO(objSR, objSW, readOrWrite, cls & ".Beta", Beta, 0.2)
                LineIO(objSR, objSW, readOrWrite, cls & ".Shape", Shape, Shape_Type1)

                LineIO(objSR, objSW, readOrWrite, cls & ".Custom_S", Custom_S, 0)
                LineIO(objSR, objSW, readOrWrite, cls & ".Custom_Tb", Custom_Tb, 0)

                LineIO(objSR, objSW, readOrWrite, cls & ".Custom_Tc", Custom_Tc, 0)

                LineIO(objSR, objSW, readOrWrite, cls & ".Custom_Td", Custom_Td, 0)

                LineIO(objSR, objSW, readOrWrite, cls & ".FAC_LIVE", Fac_Live, 0.6)
                LineIO(objSR, objSW, readOrWrite, cls & ".FAC_OPER", Fac_Oper, 0.6)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub


        ''' <summary>
        ''' Returns the lower corner period, where the rising branch ends. Each standard ground has
        ''' one value for Shape_Type1 and another for any other shape, e.g. ground "C" gives 0.2 or
        ''' 0.1.
        ''' </summary>
        Public Function Tb() As Double
            Select Case Ground
                Case "A"
                        If Shape = Shape_Type1 Then Return 0.15 Else Return 0.05
                Case "B"
                        If Shape = Shape_Type1 Then Return 0.15 Else Return 0.05
                Case "C"
                        If Shape = Shape_Type1 Then Return 0.2 Else Return 0.1
                Case "D"
                        If Shape = Shape_Type1 Then Return 0.2 Else Return 0.1
                Case "E"
                        If Shape = Shape_Type1 Then Return 0.15 Else Return 0.05
                ' Case Else covers "Custom" and any other Ground string, including an empty one.
                Case Else
                    Return Custom_Tb
            End Select

        End Function
        ''' <summary>
        ''' Returns the upper corner period, where the plateau ends; e.g. ground "D" gives 0.8 with
        ''' Shape_Type1 and 0.3 otherwise.
        ''' </summary>
        Public Function Tc() As Double
            Select Case Ground
                Case "A"
                    If Shape = Shape_Type1 Then Return 0.4 Else Return 0.25
                Case "B"
                    If Shape = Shape_Type1 Then Return 0.5 Else Return 0.25
                Case "C"
                    If Shape = Shape_Type1 Then Return 0.6 Else Return 0.25
                Case "D"
                    If Shape = Shape_Type1 Then Return 0.8 Else Return 0.3
                Case "E"
                    If Shape = Shape_Type1 Then Return 0.5 Else Return 0.25
                Case Else
                    Return Custom_Tc
            End Select

        End Function
        ''' <summary>
        ''' For the standard grounds Td depends only on Shape: 2 with Shape_Type1 and 1.2 otherwise.
        ''' </summary>
        Public Function Td() As Double
            Select Case Ground
                Case "A"
                    If Shape = Shape_Type1 Then Return 2 Else Return 1.2
                Case "B"
                    If Shape = Shape_Type1 Then Return 2 Else Return 1.2
                Case "C"
                    If Shape = Shape_Type1 Then Return 2 Else Return 1.2
                Case "D"
                    If Shape = Shape_Type1 Then Return 2 Else Return 1.2
                Case "E"
                    If Shape = Shape_Type1 Then Return 2 Else Return 1.2
                Case Else
                    Return Custom_Td
            End Select

        End Function
        ''' <summary>
        ''' Soil factor that multiplies ag in every branch of Calc_Sd except the Beta floor; ground
        ''' "A" gives 1 for both shapes.
        ''' </summary>
        Public Function S() As Double
            Select Case Ground
                Case "A"
                    If Shape = Shape_Type1 Then Return 1 Else Return 1
                Case "B"
                    If Shape = Shape_Type1 Then Return 1.2 Else Return 1.35
                Case "C"
                    If Shape = Shape_Type1 Then Return 1.15 Else Return 1.5
                Case "D"
                    If Shape = Shape_Type1 Then Return 1.35 Else Return 1.8
                Case "E"
                    If Shape = Shape_Type1 Then Return 1.4 Else Return 1.6
                Case Else
                    Return Custom_S
            End Select

        End Function

        ''' <summary>
        ''' Returns the design spectrum value for period T in the same units as ag, choosing one of
        ''' four branches by comparing T with Tb, Tc and Td. When Output is supplied, each
        ''' intermediate value and its formula text are appended to it.
        ''' </summary>
        Public Function Calc_Sd(ByVal T As Double, Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            ' The four parameters are fetched once, so the branch tests and the formulas use the
            ' same values.
            Dim _Tb As Double = Tb()
            Dim _Tc As Double = Tc()
            Dim _Td As Double = Td()
            Dim _S As Double = S()

            Try

                ' Worked example with ground "D", Shape_Type1, ag = 1, q = 1.5 and Beta = 0.2,
                ' giving Tb = 0.2, Tc = 0.8, Td = 2 and S = 1.35. T = 0.1 gives 1.35*(2/3 +
                ' 0.5*(5/3 - 2/3)) = 1.575. T = 0.5 gives 2.25 and T = 1 gives 1.8. T = 5 gives
                ' Sd1 = 0.144, which is raised to Ba = 0.2.
                Dim Sd As Double
                'In the equations below "T" is the natural period of the tower for the direction being considered
                If T >= 0 And T <= _Tb Then
                    'use equation 3.13
                    Sd = (ag * S() * (2 / 3 + (T / _Tb * ((2.5 / q) - (2 / 3)))))
                    ' At T = Tb the rising formula equals 2.5*ag*S/q, the same value as the
                    ' plateau, so T exactly at Tb takes this branch with no jump.
                    If Not Output Is Nothing Then
                        Output.Add("Sd", "0<=T<=Tb:  ag*S*[2/3 + (T/Tb) * ((2.5/q) - (2/3))]   [Eqn 3.13]", _
                                   Sd, "ENGLISH", Unit_None3)
                    End If
                ElseIf T >= _Tb And T <= _Tc Then
                    'use equation 3.14
                    Sd = 2.5 * ag * _S / q
                    ' Reached only for Tb < T <= Tc, since T = Tb was caught above; the value is
                    ' constant across this range.
                    If Not Output Is Nothing Then
                        Output.Add("Sd", "Tb<=T<=Tc:  2.5*ag*S / q   [Eqn 3.14]", _
                                   Sd, "ENGLISH", Unit_None3)
                    End If
                ElseIf T > _Tc And T <= _Td Then
                    'use equations 3.15 and 3.5
                    Dim Sd1 As Double = 2.5 * ag * (_S / q) * (_Tc / T)
                    ' Ba is the floor, and Math.Max lets it win once the falling curve drops below
                    ' Beta*ag.
                    Dim Ba As Double = Beta * ag
                    Sd = Math.Max(Sd1, Ba)
                    If Not Output Is Nothing Then
                        Output.Add("Sd1", "Tc<=T<=Td:  2.5*ag*(S / q) * (Tc/T)   [Eqn 3.15]", _
                                   Sd1, "ENGLISH", Unit_None3)
                        Output.Add("Ba", "Beta * ag", _
                                  Ba, "ENGLISH", Unit_None3)
                        Output.Add("Sd", "Max(Sd1 , Ba)", _
                                   Sd, "ENGLISH", Unit_None3)
                    End If
                Else
                    ' Else covers T above Td. It also takes any T that fails the earlier tests,
                    ' such as a negative T with the standard ground values.
                    Dim Sd1 As Double = 2.5 * ag * (_S / q) * (_Tc * _Td / (T ^ 2))
                    Dim Ba As Double = Beta * ag
                    Sd = Math.Max(Sd1, Ba)
                    ' As in the previous branch, three rows are added, so Output shows the curve
                    ' value and the floor before the chosen maximum.
                    If Not Output Is Nothing Then
                        Output.Add("Sd1", "T>Td:  2.5*ag*(S / q) * (Tc*Td/T^2)   [Eqn 3.16]", _
                                   Sd1, "ENGLISH", Unit_None3)
                        Output.Add("Ba", "Beta * ag", _
                                   Ba, "ENGLISH", Unit_None3)
                        Output.Add("Sd", "Max(Sd1 , Ba)", _
                                  Sd, "ENGLISH", Unit_None3)
                    End If

                End If


                Return Sd
            Catch ex As Exception
                Throw ex
            End Try

        End Function

    End Class
End Module
