' Computes IBC 2015 / ASCE 7 seismic loads for a vertical stack modeled as cylinder members in a
' finite element model, and keeps the inputs those loads depend on. The inputs come from the
' constructor defaults, from a saved file through FileIO, or from a grid. For the grid,
' UserInput_Setup builds the input rows and stores them, and UserInput_GetFromForm later reads the
' same keys back, so setup must run first. Seismic_IBC15 then combines Calc_Fa, Calc_Fv and Calc_I
' with the model's first-mode period to get a base shear. It writes a report and refills
' SeismicLoads and SeismicLoadsVertical with one uniform load per cylinder member for later load
' combinations.
Imports MecaLibrary
Imports MecaLibrary.MecaTables
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports MecaLibrary.MecaOutput
Imports System.Windows.Forms
Imports System.IO
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.MembJointLoads
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaFunctions

Public Module EQ_IBC15


    ''' <summary>
    ''' Holds one set of seismic inputs and the member loads derived from them; the two load
    ''' collections are cleared and rebuilt on each Seismic_IBC15 call, so they reflect only the
    ''' latest run.
    ''' </summary>
    Public Class clsEQ_IBC15
        Public Property CodeName As String
        Public Property CodeDesc As String
        Public Property S1 As Double
        Public Property Ss As Double
        Public Property SiteClass As String
        Public Property Ra As Double
        Public Property Category As String
        ''' <summary>
        ''' Rows built by UserInput_Setup; UserInput_GetFromForm looks values up here by key, so it
        ''' depends on setup having filled this collection first.
        ''' </summary>
        Public Property UserInput As New clsUserInputCollection
        ''' <summary>
        ''' Horizontal seismic uniform loads, one per cylinder member, filled by Seismic_IBC15.
        ''' </summary>
        Public Property SeismicLoads As New clsMembJointLoad_Collection
        Public Property SeismicLoadsVertical As New clsMembJointLoad_Collection
        ''' <summary>
        ''' Fractions of live and operating load to count as seismic mass, 0 to 1 per the input
        ''' help; the constructor leaves both at 0, while FileIO passes 0.6 as their trailing value.
        ''' </summary>
        Public Property Fac_Live As Double
        Public Property Fac_Oper As Double

        ''' <summary>
        ''' Defaults describe a Category III structure on class D stiff soil with S1 = Ss = 0.5 and
        ''' R = 3.
        ''' </summary>
        Sub New()
            Category = "III"
            SiteClass = "D"
            S1 = 0.5
            Ss = 0.5
            Ra = 3

        End Sub

        ''' <summary>
        ''' Sets the five code inputs together; the load factors, descriptive text and computed
        ''' loads are left unchanged.
        ''' </summary>
        Public Sub SetAll(_S1 As Double, _Ss As Double, _SiteClass As String, _Ra As Double, _Category As String)
            S1 = _S1
            Ss = _Ss
            SiteClass = _SiteClass
            Ra = _Ra
            Category = _Category

        End Sub
        ''' <summary>
        ''' Reads or writes each input under a fixed key, with the direction chosen by ReadOrWrite;
        ''' because one call list serves both directions, a field added here is saved and loaded
        ''' through the same key. The trailing values for SiteClass, Ra and Category match the
        ''' constructor defaults.
        ''' </summary>
        Public Sub FileIO(objSR As StreamReader, objSW As StreamWriter, ReadOrWrite As String)
            Try

                LineIO(objSR, objSW, ReadOrWrite, "EQ_IBC15.S1", S1, 0)
                LineIO(objSR, objSW, ReadOrWrite, "EQ_IBC15.SS", Ss, 0)
                LineIO(objSR, objSW, ReadOrWrite, "EQ_IBC15.SITECLASS", SiteClass, "D")
                LineIO(objSR, objSW, ReadOrWrite, "EQ_IBC15.RA", Ra, 3)
                LineIO(objSR, objSW, ReadOrWrite, "EQ_IBC15.CATEGORY", Category, "III")
                LineIO(objSR, objSW, ReadOrWrite, "EQ_IBC15.FAC_LIVE", Fac_Live, 0.6)
                LineIO(objSR, objSW, ReadOrWrite, "EQ_IBC15.FAC_OPER", Fac_Oper, 0.6)

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Builds a fresh grid input list from the current values, first correcting a Category or
        ''' SiteClass that is not in its drop-down and an Ra of 0. The list is stored in
        ''' Me.UserInput as well as returned, which is what lets UserInput_GetFromForm read the
        ''' edited values back.
        ''' </summary>
        Public Function UserInput_Setup(Units As String) As clsUserInputCollection
            Dim UserInput As New clsUserInputCollection
            Try

                With UserInput
                    'Add the Description
                    .Add("", Me.CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", Me.CodeDesc)

                    'Category
                    Dim objList As New ArrayList
                    With objList
                        .Add("I")
                        .Add("II")
                        .Add("III")
                        .Add("IV")
                    End With
                    If Not Arraylist_Found_Elem(objList, Me.Category) Then Me.Category = "III"
                    Dim objCategory As String = MultiLine("Category I:   Low Hazard to human life",
                                                        "Category II:  All structures that are Not Category 1, 3 or 4",
                                                        "Category III: Critical Structure",
                                                        "Cateogry IV:  Essential Structural such as a hospital or school"
                                                        )
                    .AddDropDown("Category", "Occupancy Category", Me.Category, objList, objCategory, Units)

                    'SiteClass
                    Dim objClassList As New ArrayList
                    With objClassList
                        .Add("A")
                        .Add("B")
                        .Add("C")
                        .Add("D")
                        .Add("E")
                    End With
                    Dim objClass As String = MultiLine("Site Classification: ",
                                    "A: Hard Rock ",
                                    "B: Rock ",
                                    "C: Very dense soil And soft rock ",
                                    "D: Stiff Soil   (if unknown, use D) ",
                                    "E: Soft Clay soil ",
                                    "F: Soils requiring site response analysis ")
                    ' Class F appears only in the help text; it is not in the list, so a stored F
                    ' is replaced by D here.
                    If Not Arraylist_Found_Elem(objClassList, Me.SiteClass) Then Me.SiteClass = "D"
                    .AddDropDown("SiteClass", "Site Class", Me.SiteClass, objClassList, objClass)

                    'S1
                    .Add("S1", "Spectral Acceleration for 1 sec. Period", Me.S1, "ENGLISH", Unit_None3, "DOUBLE", "(Figs 1615.1(1) through(10))(i.e. 20% entered as 0.2)")

                    'Ss
                    .Add("Ss", "Spectral Acceleration for Short Period", Me.Ss, "ENGLISH", Unit_None3, "DOUBLE", "(Figs 1615.1(1) through(10))(i.e. 20% entered as 0.2)")

                    'Response Modification Factor
                    If Me.Ra = 0 Then Me.Ra = 3
                    ' An Ra of 0 would make R/I zero in the Cs equations of Seismic_IBC15, so it
                    ' is reset to 3 just above.
                    .Add("Ra", "Response Modification Coefficient", Me.Ra, "ENGLISH", Unit_None3, "DOUBLE", "recommended = 3")

                    'Load Factors
                    Dim objFac As String = MultiLine("Enter a factor to apply to loads specified for the consideration as seismic masses.",
                                                     "Enter 0 to have the load not considered as a seismic mass",
                                                     "Enter 1 to have 100% of the load to be considered as a seismic mass",
                                                     "Enter between 0 and 1 to have some fractional amount of the load considered as a seismic mass"
                                                     )

                    ' Both load factors share one help text explaining the 0 to 1 range.
                    .Add("Fac_Live", "Factor to apply to Live loads to be treated as Mass", Fac_Live, "ENGLISH", Unit_None3, "DOUBLE", objFac)
                    .Add("Fac_Oper", "Factor to apply to operating loads to be treated as Masses", Fac_Oper, "ENGLISH", Unit_None3, "DOUBLE", objFac)


                End With

                Me.UserInput = UserInput
                Return UserInput

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Copies the edited grid values back into the properties using the keys from
        ''' UserInput_Setup; it reads through Me.UserInput, so setup must have been called on this
        ''' instance for the same grid.
        ''' </summary>
        Public Sub UserInput_GetFromForm(dgv As DataGridView, Units As String)
            Try
                Me.Category = UserInput.GetValFromDGV("Category", Units, dgv)
                Me.SiteClass = UserInput.GetValFromDGV("SiteClass", Units, dgv)
                Me.S1 = UserInput.GetValFromDGV("S1", Units, dgv)
                Me.Ss = UserInput.GetValFromDGV("Ss", Units, dgv)
                Me.Ra = UserInput.GetValFromDGV("Ra", Units, dgv)

                Me.Fac_Live = UserInput.GetValFromDGV("Fac_Live", Units, dgv)
                Me.Fac_Oper = UserInput.GetValFromDGV("Fac_Oper", Units, dgv)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Returns the short-period site coefficient Fa for SiteClass and Ss. Classes A and B are
        ''' constant. C, D and E clamp to the end table values outside the tabulated Ss range and
        ''' interpolate between the bracketing points inside it. Any other class, F included, gives
        ''' 0, which makes Sms and Sds 0 downstream. When Output is given, the value is also
        ''' reported.
        ''' </summary>
        Public Function Calc_Fa(Optional ByRef Units As String = "ENGLISH",
                          Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try
                If SiteClass = "A" Then

                    Calc_Fa = 0.8
                ElseIf SiteClass = "B" Then

                    Calc_Fa = 1.0

                ElseIf SiteClass = "C" Then
                    If Ss <= 0.5 Then
                        Calc_Fa = 1.2
                    ElseIf Ss >= 1 Then
                        Calc_Fa = 1.0
                    ElseIf Ss > 0.5 And Ss <= 0.75 Then
                        ' Interpolate receives the two table values, the lower bound, Ss and the
                        ' upper bound, and writes its result into Calc_Fa through the second
                        ' argument.
                        Interpolate(1.2, Calc_Fa, 1.1, 0.5, Ss, 0.75)
                    Else
                        Interpolate(1.1, Calc_Fa, 1.0, 0.75, Ss, 1.0)
                    End If

                ElseIf SiteClass = "D" Then
                    ' For class D the table runs from Fa 1.6 at Ss = 0.25 to Fa 1.0 at Ss = 1.25;
                    ' the default Ss of 0.5 lands in the first band, at its upper end where the
                    ' table value is 1.4.
                    If Ss <= 0.25 Then
                        Calc_Fa = 1.6
                    ElseIf Ss >= 1.25 Then
                        Calc_Fa = 1.0
                    ElseIf Ss > 0.25 And Ss <= 0.5 Then
                        Interpolate(1.6, Calc_Fa, 1.4, 0.25, Ss, 0.5)
                    ElseIf Ss > 0.5 And Ss <= 0.75 Then
                        Interpolate(1.4, Calc_Fa, 1.2, 0.5, Ss, 0.75)
                    ElseIf Ss > 0.75 And Ss <= 1.0 Then
                        Interpolate(1.2, Calc_Fa, 1.1, 0.75, Ss, 1)
                    Else
                        Interpolate(1.1, Calc_Fa, 1.0, 1.0, Ss, 1.25)
                    End If


                ElseIf SiteClass = "E" Then
                    ' Class E drops fastest: 2.5 at Ss = 0.25 down to 0.9 at Ss = 1.0 and above.
                    If Ss <= 0.25 Then
                        Calc_Fa = 2.5
                    ElseIf Ss >= 1.0 Then
                        Calc_Fa = 0.9
                    ElseIf Ss > 0.25 And Ss <= 0.5 Then
                        Interpolate(2.5, Calc_Fa, 1.7, 0.25, Ss, 0.5)
                    ElseIf Ss > 0.5 And Ss <= 0.75 Then
                        Interpolate(1.7, Calc_Fa, 1.2, 0.5, Ss, 0.75)
                    Else
                        Interpolate(1.2, Calc_Fa, 0.9, 0.75, Ss, 1.0)
                    End If

                Else
                    Calc_Fa = 0.0
                End If

                ' Reporting is optional so the coefficient can be computed on its own.
                If Output IsNot Nothing Then
                    Output.Add("Fa", "Site Coefficient defined in Table 11.4-1", Calc_Fa, Units, Unit_None3)

                End If
                Return Calc_Fa
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Returns the long-period site coefficient Fv from SiteClass and S1 with the same
        ''' clamp-then-interpolate pattern as Calc_Fa, using S1 points at 0.1 steps. Classes other
        ''' than A to E give 0, which makes Sm1 and SD1 0.
        ''' </summary>
        Public Function Calc_Fv(Optional ByRef Units As String = "ENGLISH",
                          Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try
                If SiteClass = "A" Then
                    Calc_Fv = 0.8
                ElseIf SiteClass = "B" Then
                    Calc_Fv = 1.0
                ElseIf SiteClass = "C" Then
                    If S1 <= 0.1 Then
                        Calc_Fv = 1.7
                    ElseIf S1 >= 0.5 Then
                        Calc_Fv = 1.3
                    ElseIf S1 > 0.1 And S1 <= 0.2 Then
                        Interpolate(1.7, Calc_Fv, 1.6, 0.1, S1, 0.2)
                    ElseIf S1 > 0.2 And S1 <= 0.3 Then
                        Interpolate(1.6, Calc_Fv, 1.5, 0.2, S1, 0.3)
                    ElseIf S1 > 0.3 And S1 <= 0.4 Then
                        Interpolate(1.5, Calc_Fv, 1.4, 0.3, S1, 0.4)
                    Else
                        Interpolate(1.4, Calc_Fv, 1.3, 0.4, S1, 0.5)
                    End If

                ElseIf SiteClass = "D" Then
                    ' Class D runs from 2.4 at S1 = 0.1 down to 1.5 at S1 = 0.5 and above, so the
                    ' default S1 of 0.5 gives 1.5 directly, without interpolation.
                    If S1 <= 0.1 Then
                        Calc_Fv = 2.4
                    ElseIf S1 >= 0.5 Then
                        Calc_Fv = 1.5
                    ElseIf S1 > 0.1 And S1 <= 0.2 Then
                        Interpolate(2.4, Calc_Fv, 2.0, 0.1, S1, 0.2)
                    ElseIf S1 > 0.2 And S1 <= 0.3 Then
                        Interpolate(2.0, Calc_Fv, 1.8, 0.2, S1, 0.3)
                    ElseIf S1 > 0.3 And S1 <= 0.4 Then
                        Interpolate(1.8, Calc_Fv, 1.6, 0.3, S1, 0.4)
                    Else
                        Interpolate(1.6, Calc_Fv, 1.5, 0.4, S1, 0.5)
                    End If

                ElseIf SiteClass = "E" Then
                    ' Class E clamps at S1 = 0.4 to 2.4, one step earlier than classes C and D.
                    If S1 <= 0.1 Then
                        Calc_Fv = 3.5
                    ElseIf S1 >= 0.4 Then
                        Calc_Fv = 2.4
                    ElseIf S1 > 0.1 And S1 <= 0.2 Then
                        Interpolate(3.5, Calc_Fv, 3.2, 0.1, S1, 0.2)
                    ElseIf S1 > 0.2 And S1 <= 0.3 Then
                        Interpolate(3.2, Calc_Fv, 2.8, 0.2, S1, 0.3)
                    ElseIf S1 > 0.3 And S1 <= 0.4 Then
                        Interpolate(2.8, Calc_Fv, 2.4, 0.3, S1, 0.4)
                    Else
                        Calc_Fv = 0.0
                    End If

                Else
                    Calc_Fv = 0.0
                End If

                If Output IsNot Nothing Then
                    Output.Add("Fv", "Site Coefficient defined in Table 11.4-2", Calc_Fv, Units, Unit_None3)

                End If
                Return Calc_Fv
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Function Calc_I(Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            If Category = "I" Or Category = "II" Then
                Calc_I = 1.0
            ElseIf Category = "III" Then
                Calc_I = 1.25
            Else
                Calc_I = 1.5
            End If
            If Output IsNot Nothing Then
                Output.Add("Ie", "Importance Factor based upon Category (Table 11.5-1)", Calc_I, "ENGLISH", Unit_None2)

            End If

        End Function
        ''' <summary>
        ''' Runs the seismic calculation and returns the report; the model's dynamic modes must
        ''' already be solved because the period comes from a stored mode. In order, it finds the
        ''' site coefficients and design accelerations, then the design categories and the response
        ''' coefficient Cs within its limits. It then takes the total cylinder weight and base shear
        ''' V and distributes V over the members by wx*hx^k, adding a vertical load of 0.2*Sds per
        ''' unit weight. Elev_Adj only shifts the elevations printed in the table.
        ''' </summary>
        Public Function Seismic_IBC15(FEA As clsRisFEA, Elev_Adj As Double, Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection
            'FEA needs to be in the lines element.  This is calculated in the unloaded condition (only loaded with dead load)
            'Must run the structure first, regardless
            Dim Output As New clsOutput_Collection
            ' Each call starts from empty load collections; if a later step throws, they may be
            ' left partly filled.
            SeismicLoads.Clear()
            SeismicLoadsVertical.Clear()
            Try
                ' An unrecognized class falls back to D; F passes this check, but Calc_Fa and
                ' Calc_Fv return 0 for it.
                If SiteClass <> "A" And SiteClass <> "B" And SiteClass <> "C" And SiteClass <> "D" And SiteClass <> "E" And SiteClass <> "F" Then
                    SiteClass = "D"
                End If

                Dim Hdrl As String = "Seismic Loads per IBC 2015"
                Dim Hdr2 As String = "IBC 2015/ASCE 7-10 Seismic Analysis"
                Dim Hdr3 As String = "All seismic loads are based upon the lowest period calculated for Mode 1."
                Output.AddHdr(Hdrl, Hdr2, Hdr3)
                Output.AddBlank()
                Output.Add("Category", "Occupancy Category", Category, Units, Unit_String)
                Output.Add("SiteClass", "Site Class", SiteClass, Units, Unit_String)

                'TABLE 9.4-1 Seimic Force Distribution Exponent (k)
                'Note that this k also used to define masses as well.
                Dim objMode1 As clsDynMode = FEA.DynModes.MinPeriodFirstMode
                ' The period is the reciprocal of the chosen mode's frequency; for example, 4 Hz
                ' gives T = 0.25 s.
                Dim T As Double = 1 / objMode1.Frequency
                Output.Add("T", "Period of Structure", T, Units, Unit_Period)
                Output.Add("Ra", "R     : Response Modification Factor (Table 15.4-2)", Ra, Units, Unit_None3)
                Output.Add("S1", "S1    : Spectral Accel. for a 1 sec period", S1, Units, Unit_None3)
                Output.Add("Ss", "Ss    : Spectral Accel. for a short period", Ss, Units, Unit_None3)
                Output.Add("Fac_Live", "Factor to apply to the Live Load to be treated as Mass", Fac_Live, "ENGLISH", Unit_None3)
                Output.Add("Fac_Oper", "Factor to apply to the Operating Loads to be treated as Mass", Fac_Oper, "ENGLISH", Unit_None3)

                Output.AddBlank()

                'Calculate Site Coefficients
                Dim Fa As Double = Calc_Fa(Units, Output)
                Dim Fv As Double = Calc_Fv(Units, Output)
                Dim I As Double = Calc_I(Output)

                Dim K As Double

                ' The distribution exponent K is 1 for short periods and 2 for long ones, and is
                ' interpolated in between: T = 0.25 s gives K = 1, T = 3 s gives K = 2.
                If T <= 0.5 Then
                    K = 1
                ElseIf T >= 2.5 Then
                    K = 2
                Else
                    Interpolate(1, K, 2, 0.5, T, 2.5)
                End If
                Output.Add("Kfac", "Exponent", K, Units, Unit_None3)
                Output.AddBlank()

                'Calculate Sms and Sm1
                Dim Sms As Double = Fa * Ss
                ' Sms = Fa*Ss and Sds is two thirds of it: with class B (Fa = 1.0) and Ss = 0.5,
                ' Sms = 0.5 and Sds = 0.333.
                Output.Add("Sms", "Site Coeff for short periods {Eqn 11.4-1) ((Fa*Ss)", Sms, Units, Unit_None3)
                Dim Sm1 As Double = Fv * S1
                Output.Add("Sm1", "Site Coeff for 1 sec periods {Eqn 11.4-2} ((Fv*S1)", Sm1, Units, Unit_None3)
                'Calculate Sds and SD1
                Dim Sds As Double = (2 / 3) * Sms
                Output.Add("Sds", "Sds   : 5% Damp Spectral Resp. Short {Eqn 11.4-3} (2/3*Sms)", Sds, Units, Unit_None3)
                ' Same for the 1 second values: class B with S1 = 0.5 gives Sm1 = 0.5 and SD1 =
                ' 0.333.
                Dim SD1 As Double = (2 / 3) * Sm1
                Output.Add("SD1", "Sd1   : 5% Damp Spectral Resp. 1 sec {Eqn 11.4-4} (2/3*Sm1)", SD1, Units, Unit_None3)
                Output.AddBlank()


                Dim CatS As String = ""

                ' The short-period design category comes from Sds and is stepped one letter higher
                ' for Category IV in the middle bands. Sds = 0.333 falls in the 0.33 to 0.5 band,
                ' so CatS is C, or D for Category IV.
                If Sds < 0.167 Then
                    CatS = "A"
                ElseIf Sds >= 0.167 And Sds < 0.33 Then
                    If Category = "IV" Then
                        CatS = "C"
                    Else
                        CatS = "B"
                    End If
                ElseIf Sds >= 0.33 And Sds < 0.5 Then
                    If Category = "IV" Then
                        CatS = "D"
                    Else
                        CatS = "C"
                    End If

                Else
                    CatS = "D"
                End If
                Output.Add("Cats", "Cats  : Struc Category for Short Period Table 11.6-1", CatS, Units, Unit_String)
                Dim CatS1 As String = ""

                ' Same stepping on SD1 with lower limits; SD1 = 0.333 is above 0.2 and gives D for
                ' any occupancy. Both categories are only reported and do not change Cs or the
                ' loads.
                If SD1 < 0.067 Then
                    CatS1 = "A"
                ElseIf SD1 >= 0.067 And SD1 < 0.133 Then
                    If Category = "IV" Then
                        CatS1 = "C"
                    Else
                        CatS1 = "B"
                    End If
                ElseIf SD1 > 0.133 And SD1 <= 0.2 Then
                    If Category = "IV" Then
                        CatS1 = "D"
                    Else
                        CatS1 = "C"
                    End If

                Else
                    CatS1 = "D"
                End If
                Output.Add("Cat1", "Cat1  : Struc Category for 1 sec Period Table 11.6-2", CatS1, Units, Unit_String)
                Output.AddBlank()

                ' Cscalc = Sds*I/R. With Sds = 0.333, I = 1.25 (Category III) and R = 3, R/I = 2.4
                ' and Cscalc = 0.139.
                Dim Cscalc As Double = Sds / (Ra / I)
                Output.Add("CsCalc", "Cscalc: Seismic Response Coeff {Eqn 12.8-2} (Sds/(R/Ie))", Cscalc, Units, Unit_None3)
                ' The upper limit falls as the period grows: with SD1 = 0.333 and T = 0.5 s, Csmax
                ' = 0.333/(2.4*0.5) = 0.278.
                Dim Csmax As Double = SD1 / (Ra / I * T)
                Output.Add("Csmax", "Csmax : Cs Maximum Value {Eqn 12.8-3} (Sd1/((R/Ie)*T))", Csmax, Units, Unit_None3)
                ' With the same inputs, Csmin1 = 0.14*0.333*1.25 = 0.058 and Csmin2 = max(0.018,
                ' 0.03) = 0.03.
                Dim Csmin1 As Double = 0.14 * Sds * I
                Output.Add("Csmin1", "Csmin1: Cs Minimum # 1 Value {Eqn 12.8-6} (.5*S1/(Ra/Ie))", Csmin1, Units, Unit_None3)
                Dim Csmin2 = Math.Max(0.044 * Sds * I, 0.03)
                Output.Add("Csmin2", "Max[ 0.044*Sds*Ie , 0.03]  {Eqn 15.4-1}", Csmin2, Units, Unit_None3)

                'S1 >=0.6g then 
                Dim Csmin3 As Double
                ' The third lower bound applies only for S1 of 0.6 or more; otherwise it is 0, so
                ' it cannot win the maximum below.
                If S1 >= 0.6 Then
                    Csmin3 = 0.8 * S1 * I / Ra
                    Output.Add("Csmin3", "s Minimum # 3 Value {Eqn 15.4-2} (.8*S1/(R/Ie))", Csmin3, Units, Unit_None3)
                Else
                    Csmin3 = 0.0
                    Output.Add("Csmin3", "Not Applicable", 0, Units, Unit_None3)
                End If


                Dim Csmin As Double
                ' Csmin is the largest of the three lower bounds; in the running example it is
                ' 0.058.
                If Csmin1 > Csmin2 Then
                    Csmin = Csmin1
                Else
                    Csmin = Csmin2
                End If
                If Csmin3 > Csmin Then Csmin = Csmin3
                Output.Add("Csmin", "Greator of CsMin1, CsMin2 or CsMin3", Csmin, Units, Unit_None3)

                ' The cap is tested first, so Cs becomes Csmax whenever Cscalc exceeds it, and
                ' Csmin is applied only when Cscalc is not above the cap. In the example, 0.139
                ' lies between 0.058 and 0.278 and is kept.
                Dim Cs As Double = Cscalc
                If Cs > Csmax Then
                    Cs = Csmax
                ElseIf Cs < Csmin Then
                    Cs = Csmin
                End If
                Output.Add("Cs", "based upon CsCalc, CsMin, and CsMax", Cs, Units, Unit_None3)
                Output.AddBlank()

                'Determine Total Weight of the Stack
                'Need to sum all the weight of the structure.  This includes:
                'Dead Load
                'All Live Load = Max(Lr, S, (L)) or Max(Lr,S, 0.75*L+0.75Lr) type cases
                '20% of Storage Load 

                'Newer Code says use Mass C odes (26) thru (39)
                Dim Wt As Double = 0
                'Add up for all non-pad manhole joints
                Dim objWtList As New ArrayList()

                ' The total weight sums, for each CYLINDER or MODIFIED CYLINDER member, the
                ' effective mass per length times the member length; other member types add
                ' nothing. objWtList keeps each term, in member order, for the table and the
                ' vertical loads.
                For Membi As Integer = 0 To FEA.Members.Count - 1 Step 1
                    Dim objMemb As clsMemb = FEA.Members(Membi)
                    If objMemb.MembType = "CYLINDER" Or objMemb.MembType = "MODIFIED CYLINDER" Then
                        'Add up the "Weights" of the FEA model
                        'Return the total Weight in lb of the model, including added wt. for valves, dish ends, 
                        'insulation, refractory, and is based upon actual specific gravities
                        'Note that Wt already includes any Mass value inputs from dead load in FEA Masses
                        'BUT, the Weight is all inclusive of Dial, Concrete, and Water Tank type loading.  This would be found in mass value inputs.
                        '*This is effective weight

                        'Return the total "Mass" in lb-s2 of the model.  In this case, it does not include the 
                        'added weight for valves, dish ends, insulation, refractory (typically only dead loads) 
                        'ALSO NOTE: the mass is strickly based upon DENSITY of the material and volume,
                        'Mass does NOT include additional masses from FEA masses.  Include them here.
                        Dim MembMass As Double = FEA.Masses.EffMembMass_lb_per_in(objMemb.Num, FEA.Members, FEA.Joints, True, True) * objMemb.Length
                        Wt += MembMass
                        objWtList.Add(MembMass)
                    End If
                Next

                ' The same total is reported; for metric output it is listed a second time with
                ' force units.
                Dim AllMassList As Double = Wt

                Output.Add("Wt", "Weight of stack", AllMassList, "ENGLISH", Unit_Wt)
                'GOOF, memb masses in lb, but seismic uses force
                If Units = "METRIC" Then
                    Output.Add("Wt", "Weight of stack", AllMassList, "ENGLISH", Unit_Force)
                End If

                'Now Calculate the Total Base Shear
                Dim V As Double = Cs * Wt
                ' Base shear V = Cs*Wt; with Cs = 0.139 and Wt = 100000, V = 13900.
                Output.Add("V", "Seismic Base Shear {Eqn 12.8-1} (Cs * Wt)", V, "ENGLISH", Unit_Force)

                ' For very stiff structures with T below 0.06 s, V is replaced outright by
                ' 0.3*Sds*Wt*I, whatever Cs was.
                If T < 0.06 Then
                    V = 0.3 * Sds * Wt * I      '15.4-5
                    Output.AddLine("Since T<0.06 s then follow Sec 15.4.2 for V calculation:", Color.Blue)
                    Output.Add("V", "Since T<0.06: 0.3*Sds*Wt*I  [15.4-5]", V, "ENGLISH", Unit_Force)
                End If
                Output.AddBlank()

                'Caclulate Vertical Load (15.6.1)
                Dim Cev As Double = 0.2 * Sds
                ' Cev = 0.2*Sds is the vertical coefficient; Sds = 0.333 gives 0.067, which is
                ' applied per member below.
                Output.AddLine("Per Sec 15.6 the seismic vertical load effect should be considered per Sec 12.4.2", Color.Blue)

                Output.Add("C_ev", "Coefficient for Vertical Load Calculation: 0.2*Sds {Eqn 12.4-6}", Cev, "ENGLISH", Unit_None3)
                Output.Add("Ver", "Total Vertical Load:  C_ev * Wt  {Eqn 12.4-6}", Cev * Wt, "ENGLISH", Unit_Force)


                '12.8.3
                'The vertical distribution of the seismic load shole be in accord with the amount of Wx per 12.8-11
                '     Cvx = wx*hx^k /(Sum(wx*hx^k))
                Dim Denom As Double = 0

                'Need to add in all the point masses and Member masses.
                'Point Masses first (in lb).
                For Each objMass As clsMembJointLoad In FEA.Masses
                    ' Point masses add Load^K, and member uniform masses add Load times Length/12
                    ' times their mean end elevation^K; this sum is restarted before the member
                    ' loop below.
                    With objMass
                        If .LoadingType = "Joint Load" Then
                            Denom += (.Load ^ K)
                        ElseIf .LoadingType = "Member Uniform Load" Then
                            Dim objMemb As clsMemb = FEA.Members.FindInst(.Number)
                            Dim JointStart As clsJoint = FEA.Joints.FindInst(objMemb.JointStart)
                            Dim JointEnd As clsJoint = FEA.Joints.FindInst(objMemb.JointEnd)
                            Dim AvgElev As Double = (JointStart.Y + JointEnd.Y) / 2
                            Denom += .Load * (objMemb.Length / 12) * (AvgElev ^ K)
                        End If
                    End With
                Next
                Dim objElevList As New ArrayList
                Dim objLoadList As New ArrayList
                Dim objSeisFactor As New ArrayList
                Dim objVertLoads As New ArrayList
                Dim objSeisLoads As New ArrayList

                ' Denom restarts at 0 here, so both the distribution and the printed Denom use
                ' only the cylinder member terms.
                Denom = 0
                For Membi As Integer = 0 To FEA.Members.Count - 1 Step 1
                    Dim objMemb As clsMemb = FEA.Members(Membi)
                    If objMemb.MembType = "CYLINDER" Or objMemb.MembType = "MODIFIED CYLINDER" Then

                        ' Each cylinder member contributes its effective mass per length times
                        ' Length/12, weighted by the height of its midpoint (Y/12) raised to K.
                        Dim MembMass As Double = FEA.Masses.EffMembMass_lb_per_in(objMemb.Num, FEA.Members, FEA.Joints, True, True) * (objMemb.Length / 12)

                        Dim Elev As devDept.Geometry.Point3D = objMemb.MidPoint(FEA.Joints)
                        Dim hx As Double = Elev.Y / 12
                        Dim MemLoad As Double = (MembMass) * hx ^ K
                        Denom += MemLoad

                        ' Elev_Adj is added only to the printed elevation; hx^K itself uses the
                        ' model's own Y.
                        objElevList.Add(MecaLibrary.MecaUnits.Unit_Elev2.SendStrToForm(hx + Elev_Adj, Units)) 'Elev_Adj switches abvs to rel elev
                        objLoadList.Add(MemLoad)
                    End If
                Next
                Dim TotalVerticalLoad As Double = 0
                For Membi As Integer = 0 To FEA.Members.Count - 1 Step 1
                    Dim objMemb As clsMemb = FEA.Members(Membi)
                    If objMemb.MembType = "CYLINDER" Or objMemb.MembType = "MODIFIED CYLINDER" Then


                        ' Cvx is the member's share of Denom, and Fx = Cvx*V is its part of the
                        ' base shear. Example: terms of 2000 and 3000 give Cvx of 0.4 and 0.6, and
                        ' with V = 13900 they give forces of 5560 and 8340.
                        Dim CurMemLoad As Double = objLoadList(Membi)
                        Dim Cvx As Double = CurMemLoad / Denom
                        objSeisFactor.Add(Cvx)
                        Dim Fx As Double = Cvx * V
                        ' The member force is spread as a uniform load by dividing by Length/12: a
                        ' member of Length 120 carrying 5560 gets 5560/10 = 556.
                        Dim wx_seis As Double = Fx / (objMemb.Length / 12)

                        objSeisLoads.Add(Fx)
                        ' Horizontal and vertical loads go under the case names "Seismic" and
                        ' "Seismic Vertical", labelled with the member number.
                        SeismicLoads.AddMembUni_lb_per_ft("Seismic Load Memb # " & objMemb.Num.ToString,
                                                          objMemb.Num, wx_seis, "Seismic")


                        ' The vertical load is Cev times this member's weight term from the
                        ' total-weight loop, spread over Length/12 the same way.
                        Dim wx_Ver As Double = Cev * objWtList(Membi)
                        Dim V_ver As Double = wx_Ver / (objMemb.Length / 12)
                        objVertLoads.Add(wx_Ver)
                        SeismicLoadsVertical.AddMembUni_lb_per_ft("Seismic Vertical Load Memb # " & objMemb.Num.ToString,
                                                          objMemb.Num, V_ver, "Seismic Vertical")

                    End If

                Next



                ' A Total row is appended to every column list so the table ends with sums; the
                ' wx*hx^k total is Denom itself.
                objElevList.Add("Total")
                objWtList.Add(MecaFunctions.Arraylist_Summation(objWtList))
                objLoadList.Add(Denom)
                objSeisFactor.Add(MecaFunctions.Arraylist_Summation(objSeisFactor))
                objSeisLoads.Add(MecaFunctions.Arraylist_Summation(objSeisLoads))
                objVertLoads.Add(MecaFunctions.Arraylist_Summation(objVertLoads))

                Dim DistTable As New clsTableData
                With DistTable
                    .Cols.AddCol("Elev", "", Unit_String, HorizontalAlignment.Right, HorizontalAlignment.Center, objElevList, "ENGLISH", Units)
                    .Cols.AddCol("wx", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, objWtList, "ENGLISH", Units)
                    .Cols.AddCol("wx*hx^k", "", Unit_None1, HorizontalAlignment.Right, HorizontalAlignment.Center, objLoadList, "ENGLISH", Units)
                    .Cols.AddCol("Cvx", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, objSeisFactor, "ENGLISH", Units)
                    .Cols.AddCol("Eh", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, objSeisLoads, "ENGLISH", Units)
                    .Cols.AddCol("Ev", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, objVertLoads, "ENGLISH", Units)
                    .SetAll("", "", "", 15, 85)
                    ' Int truncates Denom to a whole number before Str turns it into text.
                    .AddNote("Denom = Summation(wx*hx^k)  = " & Str(Int(Denom)))
                    .AddNote("Cvx = % of Total Shear: wx*hx^k / Denom")
                    .AddNote("Eh = Seismic Horizontal Load: Cvx * V")
                    .AddNote("Ev = Seismic Vertical Load: C_ev * wx")
                    .AddNote("Ev taken as positive, and then handled as +/- in load combinations to give worst case")

                End With

                Output.AddTable(DistTable)
                Output.AddBlank()

                Return Output
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Copies the five code inputs and both load factors into a new instance; CodeName,
        ''' CodeDesc, the user input list and the computed loads start fresh in the copy.
        ''' </summary>
        Friend Function Clone() As clsEQ_IBC15
            Dim myEQ As New clsEQ_IBC15
            With myEQ
                .Category = Me.Category
                .SiteClass = Me.SiteClass
                .S1 = Me.S1
                .Ss = Me.Ss
                .Ra = Me.Ra
                .Fac_Live = Val(Me.Fac_Live)
                .Fac_Oper = Val(Me.Fac_Oper)

            End With
            Return myEQ

        End Function

    End Class

End Module
