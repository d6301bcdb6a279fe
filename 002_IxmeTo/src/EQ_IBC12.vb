' Holds the seismic input for a structure (spectral accelerations, site class, occupancy category,
' response modification and mass factors), saves it to file, shows it in an input grid, and turns
' it into member loads. Seismic_IBC12 is the core path. It takes the period from the FEA model's
' modes, gets Fa, Fv and Ie from Calc_Fa, Calc_Fv and Calc_I, and finds the response coefficient
' Cs and base shear V. It then spreads V and a vertical coefficient over the cylinder members by
' elevation. The results are stored in SeismicLoads and SeismicLoadsVertical, and a report
' collection is returned. UserInput_Setup must run before UserInput_GetFromForm, because the
' second reads back through the collection the first stores.
Imports MecaLibrary
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports System.Drawing.Drawing2D
Imports MecaLibrary.MecaTables
Imports System.IO
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaGeneral


''' <summary>
''' Only wraps clsEQ_IBC12, so other code reaches the class as EQ_IBC12.clsEQ_IBC12.
''' </summary>
Public Module EQ_IBC12

    ''' <summary>
    ''' Class to model the data associated with an earthquake analysis using IBC 2012 / ASCE 7-10
    ''' </summary>
    Public Class clsEQ_IBC12

#Region "Properties/Fields"
        Public Property CodeName As String
        Public Property CodeDesc As String
        ''' <summary>
        ''' Entered as decimals, per the input help (20% as 0.2). S1 selects Fv in Calc_Fv and
        ''' decides whether CsMin3 applies (S1 &gt;= 0.6); Ss selects Fa in Calc_Fa.
        ''' </summary>
        Public Property S1 As Double
        Public Property Ss As Double
        ''' <summary>
        ''' Any letter other than A to E makes Calc_Fa and Calc_Fv return 0.0.
        ''' </summary>
        Public Property SiteClass As String
        ''' <summary>
        ''' Divides into Cs through Ra/Ie, so a zero here would make CsCalc and CsMax infinite.
        ''' </summary>
        Public Property Ra As Double
        ''' <summary>
        ''' Roman numeral "I" to "IV". It sets the importance factor in Calc_I, and "IV" moves both
        ''' design categories one letter higher.
        ''' </summary>
        Public Property Category As String
        Public Property UserInput As MecaInput.clsUserInputCollection = New MecaInput.clsUserInputCollection
        ''' <summary>
        ''' Cleared and rebuilt on every Seismic_IBC12 call, with one uniform horizontal load (lb
        ''' per ft) for each CYLINDER or MODIFIED CYLINDER member.
        ''' </summary>
        Public Property SeismicLoads As MembJointLoads.clsMembJointLoad_Collection =
          New MembJointLoads.clsMembJointLoad_Collection
        ''' <summary>
        ''' Filled in the same pass as SeismicLoads, with one uniform vertical load per cylinder
        ''' member.
        ''' </summary>
        Public Property SeismicLoadsVertical As MembJointLoads.clsMembJointLoad_Collection =
          New MembJointLoads.clsMembJointLoad_Collection
        ''' <summary>
        ''' Fractions between 0 and 1 per the input help text. The constructor leaves both at 0,
        ''' while FileIO passes 0.6 as their fallback value.
        ''' </summary>
        Public Property Fac_Live As Double
        Public Property Fac_Oper As Double
#End Region

#Region "Subs/Functions"

        ''' <summary>
        ''' Initialize Earthquake Input
        ''' </summary>
        Public Sub New()
            ' These defaults match the fallbacks used by FileIO and UserInput_Setup, so a fresh
            ' object and a file missing these keys start from the same state.
            Category = "III"
            SiteClass = "D"
            S1 = 0.5
            Ss = 0.5
            Ra = 3.0
        End Sub

        ''' <summary>
        ''' Sets only the five code inputs; Fac_Live, Fac_Oper and the load collections keep their
        ''' current values.
        ''' </summary>
        Public Sub SetAll(ByVal _S1 As Double, ByVal _Ss As Double, ByVal _SiteClass As String,
          ByVal _Ra As Double, ByVal _Category As String)
            S1 = _S1
            Ss = _Ss
            SiteClass = _SiteClass
            Ra = _Ra
            Category = _Category
        End Sub

        ''' <summary>
        ''' Code to read and write Input/Output file
        ''' </summary>
        Public Sub FileIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String)
            ' The same key sequence serves reading and writing, so a file written here reads back
            ' in order; new keys must be added at the same place for both directions.
            Try
                LineIO(objSR, objSW, ReadOrWrite, "EQ_IBC12.S1", S1, 0.0)
                LineIO(objSR, objSW, ReadOrWrite, "EQ_IBC12.SS", Ss, 0.0)
                LineIO(objSR, objSW, ReadOrWrite, "EQ_IBC12.SITECLASS", SiteClass, "D")
                LineIO(objSR, objSW, ReadOrWrite, "EQ_IBC12.RA", Ra, 3.0)
                LineIO(objSR, objSW, ReadOrWrite, "EQ_IBC12.CATEGORY", Category, "III")

                ' Mass factors go after the code inputs. When a key is absent, 0.6 is passed as
                ' the default rather than the constructor's 0.
                LineIO(objSR, objSW, ReadOrWrite, "EQ_IBC12.FAC_LIVE", Fac_Live, 0.6)
                LineIO(objSR, objSW, ReadOrWrite, "EQ_IBC12.FAC_OPER", Fac_Oper, 0.6)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Builds the grid rows for the seismic inputs and stores the collection in UserInput.
        ''' UserInput_GetFromForm looks rows up by the keys given here ("Category", "SiteClass",
        ''' "S1", "Ss", "Ra", "Fac_Live", "Fac_Oper"), so any key change must be made in both
        ''' places.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As MecaInput.clsUserInputCollection
            Dim tmpUserinput As New MecaInput.clsUserInputCollection
            Try
                With tmpUserinput
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc)

                    Dim arrlist As New ArrayList
                    With arrlist
                        .Add("I")
                        .Add("II")
                        .Add("III")
                        .Add("IV")
                    End With
                    ' A stored category not in the list is replaced by "III" before the drop-down
                    ' is built, so the grid always opens on a listed value.
                    If Arraylist_Found_Elem(arrlist, Category) = False Then
                        Category = "III"
                    End If

                    Dim StrCotType As String = MultiLine(
                      "Category I:   Low Hazard to human life",
                      "Category II:  All structures that are Not Category 1, 3 or 4",
                      "Category III: Critical Structure",
                      "Cateogry IV:  Essential Structural such as a hospital or school")
                    ' The Units argument goes to the category drop-down, while the site-class
                    ' drop-down gets "NONE".
                    .AddDropDown("Category", "Occupancy Category", Category, arrlist, StrCotType, Units)

                    Dim strarr As New ArrayList
                    Dim StrCot As String
                    With strarr
                        .Add("A")
                        .Add("B")
                        .Add("C")
                        .Add("D")
                        .Add("E")
                        StrCot = MultiLine("Site Classification: ",
                          "A: Hard Rock ", "B: Rock ", "C: Very dense soil And soft rock ",
                          "D: Stiff Soil   (if unknown, use D) ", "E: Soft Clay soil ",
                          "F: Soils requiring site response analysis ")
                    End With
                    ' The list offers A to E only, so a stored "F" (which Seismic_IBC12 accepts)
                    ' is reset to "D" here.
                    If Arraylist_Found_Elem(strarr, SiteClass) = False Then
                        SiteClass = "D"
                    End If
                    .AddDropDown("SiteClass", "Site Class", SiteClass, strarr, StrCot, "NONE")

                    ' S1 and Ss are plain dimensionless doubles, so unit switching does not
                    ' rescale them.
                    .Add("S1", "Spectral Acceleration for 1 sec. Period", S1, "ENGLISH", Unit_None3, "DOUBLE",
                         "(Figs 1615.1(1) through(10))(i.e. 20% entered as 0.2)")

                    .Add("Ss", "Spectral Acceleration for Short Period", Ss, "ENGLISH", Unit_None3, "DOUBLE",
                        "(Figs 1615.1(1) through(10))(i.e. 20% entered as 0.2)")

                    ' Ra divides into CsCalc and CsMax in Seismic_IBC12, so a zero from a file
                    ' would give infinite response coefficients.
                    If Ra = 0.0 Then Ra = 3  'added on 2/10/16 since fouled up entries in a model
                    .Add("Ra", "Response Modification Coefficient", Ra, "ENGLISH", Unit_None3, "DOUBLE",
                        "recommended = 3")

                    Dim StrCotSeiMass As String = MultiLine(
                      "Enter a factor to apply to loads specified for the consideration as seismic masses.",
                      "Enter 0 to have the load not considered as a seismic mass",
                      "Enter 1 to have 100% of the load to be considered as a seismic mass",
                      "Enter between 0 and 1 to have some fractional amount of the load considered as a seismic mass")
                    ' Both factor rows share the StrCotSeiMass help text that explains the 0-to-1
                    ' range.
                    .Add("Fac_Live", "Factor to apply to Live loads to be treated as Mass", Fac_Live,
                      "ENGLISH", Unit_None3, "DOUBLE", StrCotSeiMass)
                    .Add("Fac_Oper", "Factor to apply to operating loads to be treated as Masses", Fac_Oper,
                      "ENGLISH", Unit_None3, "DOUBLE", StrCotSeiMass)

                End With
                ' Kept so UserInput_GetFromForm can read the same rows back from the grid.
                UserInput = tmpUserinput
                Return tmpUserinput
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Copies edited grid values back into the fields. It needs UserInput_Setup to have filled
        ''' UserInput with matching keys first.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try
                ' CStr/CDbl conversion errors are rethrown. Fields assigned before a failing key
                ' keep their new values.
                Category = CStr(UserInput.GetValFromDGV("Category", Units, dgv))
                SiteClass = CStr(UserInput.GetValFromDGV("SiteClass", Units, dgv))
                S1 = CDbl(UserInput.GetValFromDGV("S1", Units, dgv))
                Ss = CDbl(UserInput.GetValFromDGV("Ss", Units, dgv))
                Ra = CDbl(UserInput.GetValFromDGV("Ra", Units, dgv))

                Fac_Live = CDbl(UserInput.GetValFromDGV("Fac_Live", Units, dgv))
                Fac_Oper = CDbl(UserInput.GetValFromDGV("Fac_Oper", Units, dgv))

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Picks the short-period site coefficient from SiteClass and Ss. Fixed values apply
        ''' outside each class's bracket, and Interpolate between tabulated points applies inside,
        ''' with the result written back into Calc_Fa. When Output is given, the value is also
        ''' appended to that report.
        ''' </summary>
        Public Function Calc_Fa(Optional ByRef Units As String = "ENGLISH",
          Optional ByRef Output As clsOutput_Collection = Nothing) As Double
            Try

                ' Classes A and B do not depend on Ss. For example, class B always gives 1.0.
                If SiteClass = "A" Then
                    Calc_Fa = 0.8
                ElseIf SiteClass = "B" Then
                    Calc_Fa = 1.0
                ElseIf SiteClass = "C" Then
                    If Ss <= 0.5 Then
                        Calc_Fa = 1.2
                    ElseIf Ss >= 1.0 Then
                        Calc_Fa = 1
                    ElseIf Ss > 0.5 And Ss <= 0.75 Then
                        ' Inputs are passed as Single, so the interpolated coefficient carries
                        ' single precision even though it is returned as Double.
                        Interpolate(1.2F, Calc_Fa, 1.1F, 0.5F, CSng(Ss), 0.75F)
                    Else
                        Interpolate(1.1F, Calc_Fa, 1.0F, 0.75F, CSng(Ss), 1.0F)
                    End If
                ElseIf SiteClass = "D" Then
                    If Ss <= 0.25 Then
                        Calc_Fa = 1.6
                    ElseIf Ss >= 1.25 Then
                        Calc_Fa = 1
                    ElseIf Ss > 0.25 And Ss <= 0.5 Then
                        ' For example, Ss = 0.6 on class D falls in the 0.5 to 0.75 bracket, so Fa
                        ' lies between 1.4 and 1.2. At exactly Ss = 0.5 the earlier bracket's end
                        ' value of 1.4 is used.
                        Interpolate(1.6F, Calc_Fa, 1.4F, 0.25F, CSng(Ss), 0.5F)
                    ElseIf Ss > 0.5 And Ss <= 0.75 Then
                        Interpolate(1.4F, Calc_Fa, 1.2F, 0.5F, CSng(Ss), 0.75F)
                    ElseIf Ss > 0.75 And Ss <= 1.0 Then
                        Interpolate(1.2F, Calc_Fa, 1.1F, 0.75F, CSng(Ss), 1.0F)
                    Else
                        Interpolate(1.1F, Calc_Fa, 1.0F, 1.0F, CSng(Ss), 1.25F)
                    End If
                ElseIf SiteClass = "E" Then
                    If Ss <= 0.25 Then
                        Calc_Fa = 2.5
                    ElseIf Ss >= 1.0 Then
                        Calc_Fa = 0.9
                    ElseIf Ss > 0.25 And Ss <= 0.5 Then
                        Interpolate(2.5F, Calc_Fa, 1.7F, 0.25F, CSng(Ss), 0.5F)
                    ElseIf Ss > 0.5 And Ss <= 0.75 Then
                        Interpolate(1.7F, Calc_Fa, 1.2F, 0.5F, CSng(Ss), 0.75F)
                    Else
                        Interpolate(1.2F, Calc_Fa, 0.9F, 0.75F, CSng(Ss), 1.0F)
                    End If
                Else
                    ' An unlisted class (including "F") gives 0.0. In Seismic_IBC12 that makes Sms
                    ' and Sds zero.
                    Calc_Fa = 0.0
                End If

                If Output IsNot Nothing Then
                    Output.Add("Fa", "Site Coefficient defined in Table 11.4-1", Calc_Fa, Units, Unit_None3)
                End If

                Return Calc_Fa

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Same structure as Calc_Fa, but keyed on S1 with brackets of 0.1 and a different table
        ''' per class.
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
                        Interpolate(1.7F, Calc_Fv, 1.6F, 0.1F, CSng(S1), 0.2F)
                    ElseIf S1 > 0.2 And S1 <= 0.3 Then
                        Interpolate(1.6F, Calc_Fv, 1.5F, 0.2F, CSng(S1), 0.3F)
                    ElseIf S1 > 0.3 And S1 <= 0.4 Then
                        Interpolate(1.5F, Calc_Fv, 1.4F, 0.3F, CSng(S1), 0.4F)
                    Else
                        Interpolate(1.4F, Calc_Fv, 1.3F, 0.4F, CSng(S1), 0.5F)
                    End If
                ElseIf SiteClass = "D" Then
                    ' Class D caps at 2.4 for S1 <= 0.1 and 1.5 for S1 >= 0.5. For example, S1 =
                    ' 0.5 gives Fv = 1.5.
                    If S1 <= 0.1 Then
                        Calc_Fv = 2.4
                    ElseIf S1 >= 0.5 Then
                        Calc_Fv = 1.5
                    ElseIf S1 > 0.1 And S1 <= 0.2 Then
                        Interpolate(2.4F, Calc_Fv, 2.0F, 0.1F, CSng(S1), 0.2F)
                    ElseIf S1 > 0.2 And S1 <= 0.3 Then
                        Interpolate(2.0F, Calc_Fv, 1.8F, 0.2F, CSng(S1), 0.3F)
                    ElseIf S1 > 0.3 And S1 <= 0.4 Then
                        Interpolate(1.8F, Calc_Fv, 1.6F, 0.3F, CSng(S1), 0.4F)
                    Else
                        Interpolate(1.6F, Calc_Fv, 1.5F, 0.4F, CSng(S1), 0.5F)
                    End If
                ElseIf SiteClass = "E" Then
                    If S1 <= 0.1 Then
                        Calc_Fv = 3.5
                    ElseIf S1 >= 0.4 Then
                        Calc_Fv = 2.4
                    ElseIf S1 > 0.1 And S1 <= 0.2 Then
                        Interpolate(3.5F, Calc_Fv, 3.2F, 0.1F, CSng(S1), 0.2F)
                    ElseIf S1 > 0.2 And S1 <= 0.3 Then
                        Interpolate(3.2F, Calc_Fv, 2.8F, 0.2F, CSng(S1), 0.3F)
                    ElseIf S1 > 0.3 And S1 <= 0.4 Then
                        Interpolate(2.8F, Calc_Fv, 2.4F, 0.3F, CSng(S1), 0.4F)
                    Else
                        Calc_Fv = 0.0
                    End If
                Else
                    ' An unlisted class gives 0.0, so Sm1 and Sd1 become zero.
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
                Output.Add("Ie", "Importance Factor based upon Category (Table 11.5-1)",
                Calc_I, "ENGLISH", Unit_None2)
            End If

            Return Calc_I

        End Function


        ''' <summary>
        ''' Needs FEA to hold modal results and members, masses and joints in inches. Elev_Adj only
        ''' shifts the elevations printed in the table, not the heights used in the calculation. The
        ''' method rebuilds SeismicLoads and SeismicLoadsVertical and returns the full report; TOC
        ''' is accepted but not used in the body.
        ''' </summary>
        Public Function Seismic_IBC12(ByVal FEA As Meca_RisFEA.clsRisFEA, ByVal Elev_Adj As Double,
        ByVal Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection
            Dim outp As New clsOutput_Collection
            Try
                Dim hdr1 As String
                Dim hdr2 As String
                Dim strNote As String

                ' Clearing first stops a repeated run from adding a second set of loads on top of
                ' the previous one.
                SeismicLoads.Clear()
                SeismicLoadsVertical.Clear()

                ' Any other site class is replaced by "D". "F" is kept, and then Calc_Fa and
                ' Calc_Fv return 0.0.
                If SiteClass <> "A" And SiteClass <> "B" And
                   SiteClass <> "C" And SiteClass <> "D" And
                   SiteClass <> "E" And SiteClass <> "F" Then SiteClass = "D"

                hdr1 = "Seismic Loads per IBC 2012"
                hdr2 = "IBC 2012/ASCE 7-10 Seismic Analysis"
                strNote = "All seismic loads are based upon the lowest period calculated for Mode 1."

                outp.AddHdr(hdr1, hdr2, strNote, "NEUTRAL", HorizontalAlignment.Center, , 12, FontStyle.Bold)
                outp.AddBlank()

                outp.Add("Category", "Occupancy Category", Category, Units, Unit_String)
                outp.Add("SiteClass", "Site Class", SiteClass, Units, Unit_String)

                'Save the period associated with the lowest mode for the model

                Dim Mode As Meca_FEA.clsDynMode = FEA.DynModes.MinPeriodFirstMode()
                Dim Period As Double
                ' Period is the inverse of the chosen mode's frequency. For example, 2 Hz gives T
                ' = 0.5 s and KFac = 1.0.
                Period = 1.0 / Mode.Frequency
                outp.Add("T", "Period of Structure", Period, Units, Unit_Period)

                'Calculate CS, and Base Shear for the Structure 

                outp.Add("Ra", "R     : Response Modification Factor (Table 15.4-2)", Ra, Units, Unit_None3)
                outp.Add("S1", "S1    : Spectral Accel. for a 1 sec period", S1, Units, Unit_None3)
                outp.Add("Ss", "Ss    : Spectral Accel. for a short period", Ss, Units, Unit_None3)
                outp.Add("Fac_Live", "Factor to apply to the Live Load to be treated as Mass",
                     Fac_Live, "ENGLISH", Unit_None3)
                outp.Add("Fac_Oper", "Factor to apply to the Operating Loads to be treated as Mass",
                     Fac_Oper, "ENGLISH", Unit_None3)

                outp.AddBlank()

                Dim Fa As Double, Fv As Double, Ie As Double
                ' Passing outp makes Fa, Fv and Ie print in this order, right after the input
                ' echo.
                Fa = Calc_Fa(Units, outp)
                Fv = Calc_Fv(Units, outp)
                Ie = Calc_I(outp)

                Dim KFac As Double
                ' The distribution exponent is 1 up to T = 0.5 and 2 from T = 2.5, and is
                ' interpolated between. For example, T = 1.0 gives a value between 1 and 2 (1.25
                ' if linear).
                If Period <= 0.5 Then
                    KFac = 1.0
                ElseIf Period >= 2.5 Then
                    KFac = 2.0
                Else
                    Interpolate(1.0F, KFac, 2.0F, 0.5F, CSng(Period), 2.5F)
                End If

                outp.Add("Kfac", "Exponent", KFac, Units, Unit_None3)

                outp.AddBlank()

                Dim Sms As Double
                ' Worked case with site D, Ss = 0.5, S1 = 0.5 and category III: Fa = 1.4, Fv =
                ' 1.5, Ie = 1.25, which gives Sms = 0.7 and Sm1 = 0.75.
                Sms = Fa * Ss
                outp.Add("Sms", "Site Coeff for short periods {Eqn 11.4-1) ((Fa*Ss)", Sms, Units, Unit_None3)

                Dim Sm1 As Double
                Sm1 = Fv * S1
                outp.Add("Sm1", "Site Coeff for 1 sec periods {Eqn 11.4-2} ((Fv*S1)", Sm1, Units, Unit_None3)

                Dim Sds As Double
                ' Continuing the case, Sds = 0.4667 and Sd1 = 0.5.
                Sds = 2 / 3 * Sms
                outp.Add("Sds", "Sds   : 5% Damp Spectral Resp. Short {Eqn 11.4-3} (2/3*Sms)", Sds, Units, Unit_None3)

                Dim Sd1 As Double
                Sd1 = 2 / 3 * Sm1
                outp.Add("SD1", "Sd1   : 5% Damp Spectral Resp. 1 sec {Eqn 11.4-4} (2/3*Sm1)", Sd1, Units, Unit_None3)

                outp.AddBlank()

                'Calculate Catergory for Short Period and 1 sec Period

                Dim Cats As String = ""
                ' Thresholds on Sds, with category IV one letter higher in the middle bands. For
                ' example, Sds = 0.4667 with category III gives "C".
                If (Sds < 0.167) Then
                    Cats = "A"
                ElseIf (Sds >= 0.167 And Sds < 0.33) Then
                    If Category = "IV" Then
                        Cats = "C"
                    Else
                        Cats = "B"
                    End If
                ElseIf (Sds >= 0.33 And Sds < 0.5) Then
                    If Category = "IV" Then
                        Cats = "D"
                    Else
                        Cats = "C"
                    End If
                Else
                    Cats = "D"
                End If
                outp.Add("Cats", "Cats  : Struc Category for Short Period Table 11.6-1", Cats, Units, Unit_String)

                Dim Cat1 As String = ""
                ' The same scheme applied to Sd1. In the worked case Sd1 = 0.5 is above 0.2 and
                ' gives "D". Both letters are reported only and do not change Cs.
                If (Sd1 < 0.067) Then
                    Cat1 = "A"
                ElseIf (Sd1 >= 0.067 And Sd1 < 0.133) Then
                    If Category = "IV" Then
                        Cat1 = "C"
                    Else
                        Cat1 = "B"
                    End If
                ElseIf (Sd1 > 0.133 And Sd1 <= 0.2) Then
                    If Category = "IV" Then
                        Cat1 = "D"
                    Else
                        Cat1 = "C"
                    End If
                Else
                    Cat1 = "D"
                End If
                outp.Add("Cat1", "Cat1  : Struc Category for 1 sec Period Table 11.6-2", Cat1, Units, Unit_String)

                outp.AddBlank()

                Dim CsCalc As Double
                ' In the worked case with Ra = 3, Ra/Ie = 2.4 and CsCalc = 0.4667/2.4 = 0.194.
                CsCalc = Sds / (Ra / Ie)
                outp.Add("CsCalc", "Cscalc: Seismic Response Coeff {Eqn 12.8-2} (Sds/(R/Ie))",
                     CsCalc, Units, Unit_None3)

                Dim CsMax As Double
                ' Depends on Period, so a very short period raises this cap. With T = 1.0 in the
                ' worked case, CsMax = 0.5/2.4 = 0.208.
                CsMax = Sd1 / ((Ra / Ie) * Period)
                outp.Add("Csmax", "Csmax : Cs Maximum Value {Eqn 12.8-3} (Sd1/((R/Ie)*T))",
                     CsMax, Units, Unit_None3)

                Dim CsMin1 As Double
                CsMin1 = 0.14 * Sds * Ie
                outp.Add("Csmin1", "Csmin1: Cs Minimum # 1 Value {Eqn 12.8-6} (.5*S1/(Ra/Ie))",
                     CsMin1, Units, Unit_None3)

                Dim CsMin2 As Double
                ' Never below 0.03, so this term sets a floor on Cs even when Sds is zero.
                CsMin2 = Math.Max(0.044 * Sds * Ie, 0.03)
                outp.Add("Csmin2", "Max[ 0.044*Sds*Ie , 0.03]  {Eqn 15.4-1}",
                     CsMin2, Units, Unit_None3)

                Dim CsMin3 As Double
                ' Only applies for S1 >= 0.6; otherwise it is 0, which cannot win the maximum
                ' below.
                If (S1 >= 0.6) Then
                    CsMin3 = 0.8 * S1 * Ie / Ra
                    outp.Add("Csmin3", "s Minimum # 3 Value {Eqn 15.4-2} (.8*S1/(R/Ie))",
                         CsMin3, Units, Unit_None3)
                Else
                    CsMin3 = 0.0
                    outp.Add("Csmin3", "Not Applicable", 0, Units, Unit_None3)
                End If

                Dim CsMin As Double
                ' CsMin is the largest of the three minimums. In the worked case CsMin1 = 0.14 ×
                ' 0.4667 × 1.25 = 0.0817, which beats 0.03.
                If CsMin1 > CsMin2 Then CsMin = CsMin1 Else CsMin = CsMin2
                If (CsMin3 > CsMin) Then CsMin = CsMin3
                outp.Add("Csmin", "Greator of CsMin1, CsMin2 or CsMin3", CsMin, Units, Unit_None3)
                Dim Cs As Double
                ' CsCalc is clamped to CsMax first and only then to CsMin. In the worked case
                ' 0.194 lies between 0.0817 and 0.208 and is kept. For site F both Sds and Sd1 are
                ' 0, so Cs is raised to 0.03.
                Cs = CsCalc
                If (Cs > CsMax) Then
                    Cs = CsMax
                ElseIf (Cs < CsMin) Then
                    Cs = CsMin
                End If

                outp.Add("Cs", "based upon CsCalc, CsMin, and CsMax", Cs, Units, Unit_None3)

                outp.AddBlank()

                'Calculate Base Shear
                Dim Wt As Double = 0.0
                ' Holds each cylinder member's weight in member order. CylIdx in the load pass
                ' relies on this order, and the table adds a total row later.
                Dim membWt As ArrayList = New ArrayList
                For i As Integer = 0 To FEA.Members.Count - 1
                    With FEA.Members(i)
                        ' Only CYLINDER and MODIFIED CYLINDER members carry weight, shear and
                        ' loads; other member types are skipped in every pass.
                        If .MembType = "CYLINDER" Or .MembType = "MODIFIED CYLINDER" Then
                            Dim tmpWeight As Double =
                              FEA.Masses.EffMembMass_lb_per_in(.Num, FEA.Members, FEA.Joints, True, True) * .Length
                            Wt += tmpWeight
                            membWt.Add(tmpWeight)
                        End If
                    End With
                Next

                outp.Add("Wt", "Weight of stack", Wt, "ENGLISH", Unit_Wt)
                ' For metric output the weight appears a second time, formatted with the force
                ' unit.
                If Units = "METRIC" Then
                    outp.Add("Wt", "Weight of stack", Wt, "ENGLISH", Unit_Force)
                End If

                Dim V As Double
                ' Base shear is the clamped coefficient times total weight. For example, Cs =
                ' 0.194 and Wt = 10000 give V = 1940.
                V = Cs * Wt
                outp.Add("V", "Seismic Base Shear {Eqn 12.8-1} (Cs * Wt)", V, "ENGLISH", Unit_Force)

                outp.AddBlank()

                Dim Cev As Double
                ' Vertical coefficient is 0.2 × Sds. In the worked case that is 0.0933, applied to
                ' each member weight in the load pass.
                Cev = 0.2 * Sds
                outp.Add("C_ev", "Coefficient for Vertical Load Calculation: 0.2*Sds {Eqn 12.4-6}",
                         Cev, "ENGLISH", Unit_None3)
                outp.Add("Ver", "Total Vertical Load:  C_ev * Wt  {Eqn 12.4-6}",
                    Cev * Wt, "ENGLISH", Unit_Force)

                Dim SumWiHiK As Double = 0.0
                For Each mass As MembJointLoads.clsMembJointLoad In FEA.Masses
                    With mass
                        If .LoadingType = "Joint Load" Then

                            SumWiHiK += .Load ^ KFac

                        ElseIf .LoadingType = "Member Uniform Load" Then

                            Dim Memb As clsMemb = FEA.Members.FindInst(.Number)
                            Dim JS As clsJoint = FEA.Joints.FindInst(Memb.JointStart)
                            Dim JE As clsJoint = FEA.Joints.FindInst(Memb.JointEnd)
                            Dim AvgY As Double = (JS.Y + JE.Y) / 2
                            SumWiHiK += .Load * (Memb.Length / 12.0) * AvgY ^ KFac

                        End If
                    End With
                Next

                Dim ElevArrList As New ArrayList
                Dim WxHxK_Arr As New ArrayList
                Dim CVX_Arr As New ArrayList
                Dim HorzLoad_Arr As New ArrayList
                Dim VertLoad_Arr As New ArrayList

                SumWiHiK = 0.0
                ' Computes each cylinder's weight times height^KFac, where height is the member
                ' midpoint in feet. Values are stored in member order so the next pass can divide
                ' by the completed sum.
                For i As Integer = 0 To FEA.Members.Count - 1
                    With FEA.Members(i)

                        If .MembType = "CYLINDER" Or .MembType = "MODIFIED CYLINDER" Then

                            'For each member add the mass in terms of weight
                            Dim Wi As Double = FEA.Masses.EffMembMass_lb_per_in(.Num, FEA.Members, FEA.Joints, True, True) * (.Length / 12)

                            'Calculate center of member and convert to feet
                            '  Add in Elev_Adj so that base is at elevation 0

                            Dim pnt As Point3D = .MidPoint(FEA.Joints)
                            ' Joint coordinates are in inches. Dividing by 12 gives feet, measured
                            ' from the model origin.
                            Dim y As Double = pnt.Y / 12
                            ' For example, Wi = 500 at y = 20 ft with KFac = 1.25 gives 500 ×
                            ' 20^1.25, about 21150.
                            Dim WxHxK As Double = Wi * y ^ KFac
                            SumWiHiK += WxHxK

                            'Add to Array List of Y, Wi, WxHxK, CVX for use in creating Output Method
                            ElevArrList.Add(Unit_Elev2.SendStrToForm(y + Elev_Adj, Units, False, False))
                            ' The same index order as membWt, so position CylIdx refers to the
                            ' same member in both lists.
                            WxHxK_Arr.Add(WxHxK)

                        End If
                    End With
                Next

                'Now that the sum of the WxHxK values for the total structure is known,
                're-cycle through the members to find the horizontal and vertical components for Dynamic
                'loads for each member  on the structure
                '   CVX = WxHxK / SumWiHiK
                '   Eh = CVX * V
                '   Ev = Cev*W_i
                Dim CylIdx As Integer = 0
                ' Third pass over the same members with the same filter. CylIdx counts only
                ' cylinders so it stays aligned with WxHxK_Arr and membWt; the member list must
                ' not change between passes.
                For i As Integer = 0 To FEA.Members.Count - 1
                    With FEA.Members(i)

                        If .MembType = "CYLINDER" Or .MembType = "MODIFIED CYLINDER" Then

                            Dim WxHxK As Double = CDbl(WxHxK_Arr(CylIdx))

                            ' Each member's share of the total. The shares add to 1, so the Eh
                            ' values add to V. If the sum is zero (for example, every midpoint at
                            ' y = 0), the shares are not finite.
                            Dim CVX As Double = WxHxK / SumWiHiK
                            CVX_Arr.Add(CVX)

                            'This is the total Horizontal Force associated with the Member on the Structure
                            Dim Eh As Double = CVX * V
                            'This is the force per linear distance of the structure.
                            Dim HorzLoadPerFt As Double = Eh / (.Length / 12.0)
                            HorzLoad_Arr.Add(Eh)

                            ' Member length is in inches, so dividing Eh by Length/12 gives a load
                            ' per foot, matching the lb-per-ft call.
                            SeismicLoads.AddMembUni_lb_per_ft("Seismic Load Memb # " & .Num.ToString, .Num,
                            HorzLoadPerFt, "Seismic")

                            'This is the total Vertical Force associated with the Member on the Structure
                            Dim Ev As Double = Cev * CDbl(membWt(CylIdx))
                            'This is the force per linear distance of the structure.
                            Dim VertLoadPerFt As Double = Ev / (.Length / 12.0)
                            ' The table stores total vertical force per member, while the load
                            ' collection gets the per-foot value.
                            VertLoad_Arr.Add(Ev)

                            SeismicLoadsVertical.AddMembUni_lb_per_ft("Seismic Vertical Load Memb # " & .Num.ToString,
                            .Num, VertLoadPerFt, "Seismic Vertical")

                            ' Advanced only inside the cylinder branch, to keep it in step with
                            ' the stored lists.
                            CylIdx += 1

                        End If
                    End With
                Next

                'Add summations for all of the terms
                ElevArrList.Add("Total")
                ' One extra "Total" entry per list keeps every table column the same length. The
                ' CVX total should show 1 and the Eh total should show V.
                membWt.Add(Arraylist_Summation(membWt))
                WxHxK_Arr.Add(SumWiHiK)
                CVX_Arr.Add(Arraylist_Summation(CVX_Arr))
                HorzLoad_Arr.Add(Arraylist_Summation(HorzLoad_Arr))
                VertLoad_Arr.Add(Arraylist_Summation(VertLoad_Arr))

                ' Columns are fed from the parallel lists built above, in order: elevation text,
                ' weight, wx·hx^k, share, horizontal force and vertical force.
                Dim tmptbl As New clsTableData
                With tmptbl
                    .Cols.AddCol("Elev", "", Unit_String, HorizontalAlignment.Right,
                  HorizontalAlignment.Center, ElevArrList, "ENGLISH", Units)
                    .Cols.AddCol("wx", "", Unit_Force, HorizontalAlignment.Right,
                  HorizontalAlignment.Center, membWt, "ENGLISH", Units)
                    .Cols.AddCol("wx*hx^k", "", Unit_None1, HorizontalAlignment.Right,
                  HorizontalAlignment.Center, WxHxK_Arr, "ENGLISH", Units)
                    .Cols.AddCol("Cvx", "", Unit_None3, HorizontalAlignment.Right,
                  HorizontalAlignment.Center, CVX_Arr, "ENGLISH", Units)
                    .Cols.AddCol("Eh", "", Unit_Force, HorizontalAlignment.Right,
                  HorizontalAlignment.Center, HorzLoad_Arr, "ENGLISH", Units)
                    .Cols.AddCol("Ev", "", Unit_Force, HorizontalAlignment.Right,
                  HorizontalAlignment.Center, VertLoad_Arr, "ENGLISH", Units)
                    .SetAll("", "", "", 15, 85, Font_Normal, Font_Normal, True, True, False, True, False,
                      HorizontalAlignment.Center, False)
                    ' Int drops the fraction, so the printed denominator is rounded down.
                    .AddNote("Denom = Summation(wx*hx^k)  = " & Str(Int(SumWiHiK)))
                    .AddNote("Cvx = % of Total Shear: wx*hx^k / Denom")
                    .AddNote("Eh = Seismic Horizontal Load: Cvx * V")
                    .AddNote("Ev = Seismic Vertical Load: C_ev * wx")
                    .AddNote("Ev taken as positive, and then handled as +/- in load combinations to give worst case")
                End With

                outp.AddTable(tmptbl)

                outp.AddBlank()

                ' The same report also contains the table. The computed loads are left in
                ' SeismicLoads and SeismicLoadsVertical.
                Return outp

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Special Clone required when creating clsMeca (see Public Clone in clsMeca)
        ''' </summary>
        Friend Function Clone() As clsEQ_IBC12
            ' Copies the five code inputs and two mass factors. CodeName, CodeDesc, UserInput and
            ' the load collections are not copied, so the clone starts with new empty collections
            ' from the field initializers.
            Dim objEQ_IBC12 As New clsEQ_IBC12

            With objEQ_IBC12
                .Category = Category
                .SiteClass = SiteClass
                .S1 = S1
                .Ss = Ss
                .Ra = Ra
                ' The factors go through Val, so the clone gets a numeric copy of the current
                ' values.
                .Fac_Live = Val(Fac_Live)
                .Fac_Oper = Val(Fac_Oper)
            End With

            Return objEQ_IBC12

        End Function

#End Region

    End Class

End Module
