' Computes wind-load quantities for a stack under ASCE 7-05, optionally following ASME STS-1, and
' builds the input grid that feeds them. Calc_G is the main consumer: it calls Calc_Q, IsFlexible,
' Calc_Zmean, Calc_Lzmean and Calc_Izmean, then takes either the rigid or the flexible gust-factor
' path. Height and width come from the riser elements in FEA: H() is the highest element elevation
' and D() is the stack's average OD. UserInput_Setup must run before UserInput_GetFromForm,
' because it stores the grid definition in UserInput and the reader looks values up there by the
' same keys.
Imports MecaLibrary
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaNozzle
Imports MecaLibrary.MecaPipe
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.Riser_Elements
Imports System.Drawing
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaInput

Partial Public Module Wind_ASCE7
    Partial Public Class clsWind_ASCE705

#Region "Wind Functions for ASCE 7-05"
        ''' <summary>
        ''' Returns the gust factor G and writes each intermediate term to Output when one is
        ''' supplied. IsFlexible chooses between the rigid formula and the flexible formula, which
        ''' adds a resonant term R.
        ''' </summary>
        Private Function Calc_G(Optional ByRef Output As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Try

                Dim G As Double
                Dim Izmean As Double
                Dim Lzm As Double
                Dim Q As Double
                Dim Zmean As Double
                Dim Flexible As Boolean

                Q = Calc_Q()
                Flexible = IsFlexible()

                Zmean = Calc_Zmean()

                Lzm = Calc_Lzmean()

                Izmean = Calc_Izmean()

                ' Rigid example with Izmean = 0.2 and Q = 0.9: 0.925 * (2.0404 / 2.156) = 0.875,
                ' so G is capped at 0.85.
                If Flexible = False Then
                    'THIS IS PER ASCE 7-10, so this method will only be used for ASCE 7-05
                    Dim G1 As Double = 0.925 * ((1.0 + 1.7 * 3.4 * Izmean * Q) / (1.0 + 1.7 * 3.4 * Izmean))
                    Dim G2 As Double = 0.85
                    If Not IsNothing(Output) Then
                        Output.Add("G1", ".925*((1+1.7*3.4*Izmean*Q)/(1+1.7*3.4*Izmean))", G1, Units, MecaUnits.Unit_None3)
                        Output.Add("G2", "Constant value of 0.85 for rigid structure f > 1Hz", G2, Units, MecaUnits.Unit_None3)
                    End If
                    ' The 0.85 ceiling only applies on the rigid path; the flexible branch has no
                    ' such cap.
                    G = Math.Min(G1, G2)
                    If Not IsNothing(Output) Then Output.Add("G", "Lessor of G1 or G2", G, Units, MecaUnits.Unit_None3)
                Else
                    'THIS METHOD FOR ASCE 7-05 and 7-10
                    Dim N1 As Double
                    Dim Rn As Double
                    Dim nh As Double
                    Dim Rh As Double
                    Dim nb As Double
                    Dim Rb As Double
                    Dim nd As Double
                    Dim Rd As Double
                    Dim R As Double
                    Dim Vzm As Double
                    Dim gPeak As Double

                    If Not IsNothing(Output) Then Output.AddLine("Gust factor (Flexible Or Dynamically sensitive Structure) :  ", Nothing, HorizontalAlignment.Left)

                    'Calculate Vzm
                    Vzm = Calc_Vzmean(Output, Units)

                    'Calculate N1
                    N1 = Nat_Freq * Lzm / Vzm
                    ' N1 is the reduced frequency. It divides by Vzm, so a zero mean wind speed
                    ' would make it infinite.
                    If Not IsNothing(Output) Then Output.Add("N1", "f * Lzmean / VZmean", N1, Units, MecaUnits.Unit_Hz)

                    'Calculate Rn
                    Rn = 7.465 * N1 / (1 + 10.302 * N1) ^ (5 / 3)
                    ' With N1 = 1 this gives 7.465 / 11.302^(5/3) ≈ 7.465 / 56.9 ≈ 0.131.
                    If Not IsNothing(Output) Then Output.Add("Rn", "7.465 * N1 / (1 + 10.302 * N1)^(5/3)", Rn, Units, MecaUnits.Unit_None3)

                    'CALCULATE Rh
                    nh = 4.6 * Nat_Freq * H() / Vzm
                    If Not IsNothing(Output) Then Output.Add("nh", "4.6 * f * h / VZmean", nh, Units, MecaUnits.Unit_None3)

                    ' The general expression divides by nh, so zero is handled separately with 1,
                    ' which is the value the expression approaches as nh goes to 0. For nh = 1 the
                    ' general form gives 1 - 0.5 * (1 - e^-2) ≈ 0.568.
                    If nh = 0 Then
                        Rh = 1.0
                        If Not IsNothing(Output) Then Output.Add("Rh", "Constant value of 1", Rh, Units, MecaUnits.Unit_None3)
                    Else
                        Rh = 1 / nh - 1 / (2 * nh ^ 2) * (1 - Math.Exp(-2 * nh))
                        If Not IsNothing(Output) Then Output.Add("Rh", "(1 / nh) - (1 / (2 * nh^2)) *(1 - Exp(-2*nh))", Rh, Units, MecaUnits.Unit_None3)
                    End If

                    'CALCULATE Rb
                    nb = 4.6 * Nat_Freq * D() / Vzm
                    If Not IsNothing(Output) Then Output.Add("nb", "4.6 * f * b / VZmean", nb, Units, MecaUnits.Unit_None3)
                    ' The width term (nb) and the depth term (nd) are both taken from D(), the
                    ' average OD, because a round stack has equal width and depth.
                    If nb = 0 Then
                        Rb = 1.0
                        If Not IsNothing(Output) Then Output.Add("Rb", "Constant value of 1", Rb, Units, MecaUnits.Unit_None3)
                    Else
                        Rb = 1 / nb - 1 / (2 * nb ^ 2) * (1 - Math.Exp(-2 * nb))
                        If Not IsNothing(Output) Then Output.Add("Rb", "(1 / nb) - (1 / (2 * nb^2)) * (1 - Exp(-2 * nb))", Rb, Units, MecaUnits.Unit_None3)
                    End If

                    'CALCULATE Rd
                    nd = 15.4 * Nat_Freq * D() / Vzm
                    If Not IsNothing(Output) Then Output.Add("nd", "15.4 * f * d / VZmean", nd, Units, MecaUnits.Unit_None3)
                    If nd = 0 Then
                        Rd = 1.0
                        If Not IsNothing(Output) Then Output.Add("Rd", "Constant value of 1", Rd, Units, MecaUnits.Unit_None3)
                    Else
                        Rd = 1 / nd - 1 / (2 * nd ^ 2) * (1 - Math.Exp(-2 * nd))
                        If Not IsNothing(Output) Then Output.Add("Rd", "(1 / nd) - (1 / (2 * nd^2)) * (1 - Exp(-2 * nd))", Rd, Units, MecaUnits.Unit_None3)
                    End If

                    'CALCULATE R 
                    R = Math.Sqrt((1 / Beta()) * Rn * Rh * Rb * (0.53 + 0.47 * Rd))
                    If Not IsNothing(Output) Then Output.Add("R", "Sqrt((1 / Beta) * Rn * Rh * Rb * (.53 + .47 * Rd))", R, Units, MecaUnits.Unit_None3)

                    'Peak factor
                    gPeak = 3.5
                    ' The computed value replaces the 3.5 assigned above. Nat_Freq must exceed
                    ' 1/3600 Hz so that the log is positive and the root is real. For f = 1 Hz,
                    ' sqrt(2 * ln 3600) ≈ 4.047, plus 0.577 / 4.047, gives g ≈ 4.19.
                    gPeak = (2 * Math.Log(3600 * Nat_Freq)) ^ 0.5 + 0.577 / ((2 * Math.Log(3600 * Nat_Freq)) ^ 0.5)
                    If Not IsNothing(Output) Then Output.Add("g", "(2 * Ln(3600 * NF1))^0.5 + 0.577 / (2 * Ln(3600 * NF1))^0.5", gPeak, Units, MecaUnits.Unit_None3)
                    ' The background term 3.4 * Q and the resonant term gPeak * R are combined by
                    ' square root of the sum of squares. With R = 0 this reduces to the rigid G1
                    ' expression.
                    G = 0.925 * ((1.0 + 1.7 * Izmean * ((3.4 ^ 2 * Q ^ 2) + (gPeak ^ 2 * R ^ 2)) ^ 0.5) / (1.0 + 1.7 * 3.4 * Izmean))
                    If Not IsNothing(Output) Then Output.Add("G", ".925*((1+1.7*Izm*(3.4^2 * Q^2 +g^2 * R^2)^.5)/(1+1.7*3.4*Izm))", G, Units, MecaUnits.Unit_None3)
                End If

                Calc_G = G

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        ''' <summary>
        ''' Scans every riser element and keeps the largest Elev. Because the result starts at 0.0,
        ''' an empty element list or all-negative elevations yield 0.
        ''' </summary>
        Private Function H() As Double
            Dim ris As clsRisElem
            H = 0.0
            'Takes the highest elevation of all elements
            Try
                For Each ris In Me.FEA.RisElems
                    If ris.Elev > H Then
                        H = ris.Elev
                    End If
                    H = H
                Next

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        ''' <summary>
        ''' Passes the "Whole Stack" / "OD" selectors to the element collection's AvgOD routine.
        ''' </summary>
        Private Function D() As Double
            D = FEA.RisElems.AvgOD("Whole Stack", "OD")
        End Function

        ''' <summary>
        ''' Returns the larger of Zmin and 0.6 * H(). For H = 100 and Zmin = 15, 0.6 * 100 = 60
        ''' exceeds 15, so Zmean is 60. When the two are equal, the 0.6 * H branch is taken.
        ''' </summary>
        Private Function Calc_Zmean(Optional ByRef Output As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Dim Zmean As Double
            Try
                If Zmin() > (0.6 * H()) Then
                    Zmean = Zmin()
                    If Not IsNothing(Output) Then Output.Add("Zmean", "Equal to Zmin", Zmean, Units, MecaUnits.Unit_None3)
                Else
                    Zmean = 0.6 * H()
                    If Not IsNothing(Output) Then Output.Add("Zmean", "0.6 * H", Zmean, Units, MecaUnits.Unit_None3)
                End If
                Calc_Zmean = Zmean
            Catch ex As Exception
                Throw ex
            End Try


        End Function

        ''' <summary>
        ''' Velocity pressure at elevation Elev. Kz is evaluated at that height, while Kzt,
        ''' importance factor and V are the same for every height. For V = 100 with Kz = Kzt = I =
        ''' 1, qz = 0.00256 * 10000 = 25.6.
        ''' </summary>
        Private Function Calc_qz(ByVal Elev As Double, Optional ByVal Units As String = "ENGLISH", Optional ByVal output As clsOutput_Collection = Nothing) As Double
            Dim qz As Double

            Try
                qz = 0.00256 * Calc_Kz(Elev) * Kzt * Importance_Factor() * (V()) ^ 2.0

                If Not IsNothing(output) Then
                    ' The value itself is always computed with the 0.00256 coefficient. Units only
                    ' changes the label text that goes to Output.
                    If Units = "ENGLISH" Then
                        'Don't need to convert V, since already in imperial and formula uses V2 so multiply by 1000 and /1000
                        output.Add("qz", "0.00256 * Kzt * Kz * Kd * V^2 * I", qz, Units, Unit_WindPress)
                    Else
                        output.Add("qz", "0.613 * Kzt * Kz * Kd * V^2 * I", qz, "ENGLISH", Unit_WindPress)
                    End If
                End If

                Return qz

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Background response factor, using D() as the width b and H() as the height h. Example: D
        ''' = 5, H = 100, Lzm = 500 gives 0.21^0.63 ≈ 0.374, and sqrt(1 / (1 + 0.63 * 0.374)) ≈
        ''' 0.90. Lzm must be non-zero.
        ''' </summary>
        Private Function Calc_Q(Optional ByRef Output As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Dim Lzm As Double
            Dim Q As Double
            Try

                Lzm = Calc_Lzmean()

                Q = Math.Sqrt(1.0 / (1.0 + 0.63 * ((D() + H()) / Lzm) ^ 0.63))
                If Not IsNothing(Output) Then Output.Add("Q", "Sqrt(1/(1+.63*((b+h)/Lzmean)^.63))", Q, Units, MecaUnits.Unit_None3)

                Return Q

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Force coefficient for a round section, chosen from the height-to-diameter ratio c = Ht /
        ''' OD and from OD * sqrt(qz) at Elev. Ratios above 25 use fixed values; lower ratios go
        ''' through MecaFunctions.Interpolate.
        ''' </summary>
        Public Function Calc_Shape_Factor_Round(ByVal OD As Double, Optional ByVal Ht As Double = 0.0, Optional ByVal Elev As Double = 0.0) As Double
            'This applies to 7-05 exclusive
            Dim Cf As Double
            Dim c As Double
            Dim qz As Double
            Try
                'check/modify H
                If Ht < OD Then
                    ' An omitted height (0) is replaced by OD, making c = 1, which falls in the
                    ' lowest ratio band. A non-zero Ht below OD is left unchanged.
                    If Ht = 0.0 Then
                        Ht = OD
                    End If
                End If

                c = Ht / OD
                qz = Calc_qz(Elev)
                Dim X As Single
                Dim Y1 As Single
                Dim Y2 As Single
                Dim x1 As Single
                Dim x2 As Single
                Dim y As Single

                ' OD * sqrt(qz) above 2.5 selects the lower coefficient family (0.5 / 0.6 / 0.7).
                ' Otherwise the higher family (0.7 / 0.8 / 1.2) applies.
                If OD * qz ^ 0.5 > 2.5 Then
                    If c > 25.0 Then
                        Cf = 0.7
                    ElseIf c <= 25.0 And c > 7.0 Then
                        X = 0.6
                        Y1 = Cf
                        Y2 = 0.7
                        x1 = 7.0
                        x2 = c
                        y = 25.0
                        Call MecaFunctions.Interpolate(X, Y1, Y2, x1, x2, y)
                        c = x2
                        Cf = Y1
                    Else
                        ' For c <= 7 the variables are passed in a different order to the same
                        ' Interpolate routine, and Cf is read from x2 afterwards.
                        y = 0.5
                        x2 = Cf
                        x1 = 0.6
                        Y2 = 1.0
                        Y1 = c
                        X = 7.0
                        Call MecaFunctions.Interpolate(y, x2, x1, Y2, Y1, X)
                        c = Y1
                        Cf = x2
                    End If
                Else
                    ' When c is exactly 25 it goes to the interpolation branch, not the fixed 1.2.
                    If c > 25.0 Then
                        Cf = 1.2
                    ElseIf c <= 25 And c > 7.0 Then
                        X = 0.8
                        Y1 = Cf
                        Y2 = 1.2
                        x1 = 7.0
                        x2 = c
                        y = 25.0
                        Call MecaFunctions.Interpolate(X, Y1, Y2, x1, x2, y)
                        c = x2
                        Cf = Y1
                    Else
                        y = 0.7
                        x2 = Cf
                        x1 = 0.8
                        Y2 = 1.0
                        Y1 = c
                        X = 7.0
                        Call MecaFunctions.Interpolate(y, x2, x1, Y2, Y1, X)
                        c = Y1
                        Cf = x2
                    End If
                End If

                Calc_Shape_Factor_Round = Cf

            Catch ex As Exception

                Throw ex

            End Try

        End Function

        ''' <summary>
        ''' Builds a wind-speed converter seeded with the design speed V() and the two fixed
        ''' recurrence intervals (3 and 50 years). It returns the speed for the requested gust
        ''' duration and recurrence.
        ''' </summary>
        Public Function Wind_Convert(ByVal Gust_Seconds As Double, ByVal Recurrence As Double) As Double
            Dim Wind As New Module_Wind.clsWindSpeed

            Try
                'Per ASME STS-1(7-05), the recurrence for the deadweight wind is 50 years, and recurrence for operating wind is 3 years for all structures
                Wind.SetAll(V(), 3, 50)
                Wind_Convert = Wind.Convert_Wind_Speed(Gust_Seconds, Recurrence)
                Wind_Convert = Wind_Convert
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' When STS rules are active (Disable_STS_Wind False), the structure is always treated as
        ''' flexible. Otherwise the natural frequency decides: below 1 Hz is flexible, and exactly 1
        ''' Hz falls into the rigid branch.
        ''' </summary>
        Private Function IsFlexible(Optional ByVal Output As clsOutput_Collection = Nothing) As Boolean

            Try
                If Disable_STS_Wind = False Then
                    'See ASME STS-1 section 38.2.2.11 - for ASCE 7-10, must always assume flexible for towers and stacks
                    IsFlexible = True

                    If Not IsNothing(Output) Then
                        Output.AddBlank()
                        Output.AddLine("Since ASME STS criteria being following, always calculate flexible gust factor", Nothing, HorizontalAlignment.Left)
                        Output.AddBlank()
                    End If

                ElseIf Nat_Freq < 1.0 Then
                    IsFlexible = True
                    If Not IsNothing(Output) Then
                        Output.AddLine("Per ASCE 7, since f <= 1 Hz the structure is considered to be flexible.", Nothing, HorizontalAlignment.Left)
                        Output.AddBlank()
                    End If
                Else
                    IsFlexible = False
                    If Not IsNothing(Output) Then
                        Output.AddLine("Per ASCE 7, since f > 1 Hz the structure is considered to be rigid.", Nothing, HorizontalAlignment.Left)
                        Output.AddBlank()
                    End If
                End If

                IsFlexible = IsFlexible

            Catch ex As Exception
                Throw ex
            End Try

        End Function


#End Region
#Region "Public User Input to Wind Functions"

        ''' <summary>
        ''' Builds the grid definition for this code in display order: title, V, optional STS
        ''' checkbox, exposure, category, optional STS-disable checkbox. The result is returned and
        ''' also kept in UserInput for UserInput_GetFromForm.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As MecaLibrary.MecaInput.clsUserInputCollection
            Dim cUserInput As New MecaLibrary.MecaInput.clsUserInputCollection()
            Try
                Dim D As MecaLibrary.MecaInput.clsUserInputCollection = cUserInput
                D.Add("", CodeDesc, "", "ENGLISH", MecaUnits.Unit_None3, "TITLE", CodeDesc)

                ' The key "V" is the name UserInput_GetFromForm reads it back by; the same holds
                ' for each key added below.
                D.Add("V", "Design Wind Speed", V_Input, "ENGLISH", MecaUnits.Unit_Velocity, "DOUBLE",
                      "Wind speed based upon 50 year return, 3 second gust")


                If STS_Basis = True Then
                    Dim Text_ASCE710 As String
                    Text_ASCE710 =
                        MultiLine(
                            "ASME STS-1 is based upon ASCE 7-05, and so if you check this box the software will convert",
                            "the ASCE 7-10 wind speed to an equivalent ASCE 7-05 wind speed when performing the ",
                            "calculations, per the formulas outlined in ASME STS-1.  The basis for wind is different",
                            "in ASCE 7-10 than it was in ASCE 7-05, generally the wind speeds in ASCE 7-10 are much",
                            "higher than ASCE 7-05; however, if consistent wind speeds are entered with each code ",
                            "then the wind pressures are very comparable between the codes.",
                            "Please note that although STS hasn't been modified to include provisions for ASCE 7-16",
                            "We believe you could select this same option for ASCE 7-16, since it is very similiar",
                            "to ASCE 7-10 as far as stack design is concerned.")
                    ' The key "ASCE 7-16" is the one UserInput_GetFromForm reads into
                    ' Entered_ASCE710_Speed. The two strings must stay identical.
                    D.AddCheckbox("ASCE 7-16", "Is the wind speed based upon ASCE 7-10?  ", Entered_ASCE710_Speed, Text_ASCE710)
                End If

                ' Any stored exposure outside A–D, such as an empty string, is reset to "C" so the
                ' dropdown always opens on a listed value.
                Select Case Exposure
                    Case "A", "B", "C", "D"

                    Case Else
                        Exposure = "C"
                End Select

                Dim Exposure_list As New ArrayList
                Exposure_list.Add("A")
                Exposure_list.Add("B")
                Exposure_list.Add("C")
                Exposure_list.Add("D")

                Dim Exposure_text As String
                Exposure_text = MultiLine("Exposure A:  City Center",
                                          "Exposure B:  Urban or Suburban Area",
                                          "Exposure C:  Open Terrain",
                                          "Exposure D:  Open Water")

                D.AddDropDown("Exposure", "Terrain Exposure", Exposure, Exposure_list, Exposure_text)

                ' Categories outside I–IV are reset to "III" before the dropdown is built.
                Select Case Category
                    Case "I", "II", "III", "IV"

                    Case Else
                        Category = "III"
                End Select

                Dim List_Imp As New ArrayList
                With List_Imp
                    .Add("I")
                    .Add("II")
                    .Add("III")
                    .Add("IV")
                End With
                'I_Factor_Text: text for dropdown for 'dgvWind_property importance factor dropdown list
                Dim I_Factor_Text As String = MultiLine("Category I:   Low Hazard to human life",
                                                        "Category II:  All structures that are Not Category 1, 3 or 4",
                                                        "Category III: Critical Structure",
                                                        "Cateogry IV:  Essential Structural such as a hospital or school")

                D.AddDropDown("Category", "Structural Category", Category, List_Imp, I_Factor_Text, Units)

                ' This checkbox and the speed-conversion checkbox exist only when STS_Basis is
                ' set. The reader mirrors this condition.
                If STS_Basis Then D.AddCheckbox("DisableSTS", "Disable application of wind loads per ASME STS-1",
                                                Disable_STS_Wind, "Checking the box will result Integer wind loads applied per ASCE 7-05, instead of ASME STS-1")
            Catch ex As Exception
                Throw (ex)
            End Try

            UserInput_Setup = cUserInput

            UserInput = cUserInput
        End Function

        ''' <summary>
        ''' Reads the edited values back from the grid into the fields that the wind functions use.
        ''' UserInput must already hold the collection built by UserInput_Setup.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)

            Try
                V_Input = UserInput.GetValFromDGV("V", Units, dgv)

                Exposure = UserInput.GetValFromDGV("Exposure", Units, dgv)
                Category = UserInput.GetValFromDGV("Category", Units, dgv)

                ' Without an STS basis the checkboxes were never created, so the flags are forced.
                ' Disable_STS_Wind = True makes IsFlexible fall back to the frequency test, and no
                ' ASCE 7-10 speed conversion is requested.
                If STS_Basis Then
                    Me.Disable_STS_Wind = UserInput.GetValFromDGV("DisableSTS", Units, dgv)
                    Me.Entered_ASCE710_Speed = UserInput.GetValFromDGV("ASCE 7-16", Units, dgv)
                Else
                    Me.Disable_STS_Wind = True
                    Me.Entered_ASCE710_Speed = False
                End If

            Catch ex As Exception
                Throw ex
            End Try


        End Sub
#End Region

    End Class
End Module
