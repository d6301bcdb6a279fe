' Computes a stack's vortex-shedding quantities from its dynamic mode and element data. Each
' method can also write its intermediate values as labelled rows into a clsOutput_Collection.
' Mode-shape integrals from clsDynMode feed Cm and R. Calc_C1, Calc_Cm, Calc_Mr and Calc_Lambda
' combine into A1, and Calc_A2 gives A2; Calc_Am turns that pair into the rms displacement am,
' which Calc_Accel scales by the squared circular frequency. Calc_ghat and Calc_gs pick peak
' factors by comparing mr*Bs with fractions of r, several methods read class-level settings
' (UseAvgPhi, Cycles_Override, Life, Const_Dia), and Vortex_Variable drives Vortex either once or
' over element pairs plus a worst-case rerun.
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports MecaLibrary
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.Riser_Elements

Partial Public Module Code_STS

    Partial Public Class clsVortex_STS16

        '=====================  VORTEX FUNCTIONS ============================

        '--------------------------------------------------------------
        Function Calc_Cm(ByVal DynMode As clsDynMode,
                         ByVal UseAvgPhi As Boolean,
                         Optional ByRef Out As clsOutput_Collection = Nothing,
                         Optional ByVal Units As String = "ENGLISH") As Double
            '--------------------------------------------------------------
            Dim Phi_zm As Double
            Dim Int2 As Double
            Dim Cm As Double

            Try
                ' Phi(zm) is fixed at 1, so Cm reduces to 1 / sqrt(Int2/H). For example, Int2/H =
                ' 0.25 gives 0.5 / 0.25 = 2. If Int2 is 0 the result is 0/0, which is NaN, because
                ' Double division does not throw.
                Phi_zm = 1.0
                ' H always comes from Calc_H in ENGLISH whatever Units holds; Units only labels
                ' the output rows.
                Dim H As Double = Calc_H(DynMode, Nothing, "ENGLISH")

                Int2 = DynMode.Integral_Phi_Squared(0, H, UseAvgPhi)

                Cm = Phi_zm * (((1 / H) * Int2) ^ 0.5) / ((1 / H) * Int2)

                If Out Is Nothing = False Then
                    Out.Add("Phi(zm)", "Maximum value of Phi(z) at Maximum deflection", Phi_zm, Units, Unit_None3, Nothing)
                    Out.Add("Int2", "Integral From 0 to H of [Phi^2 dz]", Int2, Units, Unit_None3, Nothing)
                    Out.Add("Cm", "Mode Shape Const: Phi(zm)*[(1/H)*Int2]^0.5 / [(1/H)*Int2]", Cm, Units, Unit_None3, Nothing)
                End If

                Return Cm
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Like Calc_Cm, but the square root uses the Phi^2 integral over a sub-range, while the
        ''' denominator keeps the full-height integral, so the result no longer collapses to 1/sqrt.
        ''' Example: H = 100, I_z1z2 = 9 and I_H = 25 give sqrt(0.09) / 0.25 = 0.3 / 0.25 = 1.2.
        ''' Both integrals pass True for averaged Phi instead of the class-level UseAvgPhi.
        ''' </summary>
        Function Calc_Cm_Variable(ByVal DynMode As clsDynMode,
                                  ByVal y1 As Double, ByVal y2 As Double,
                                  Optional ByRef Out As clsOutput_Collection = Nothing,
                                  Optional ByVal Units As String = "ENGLISH") As Double
            Dim Phi_zm As Double
            Dim I_z1z2 As Double, I_H As Double
            Dim Cm As Double

            Try
                Phi_zm = 1.0
                Dim H As Double = Calc_H(DynMode, Nothing, "ENGLISH")

                ' y2 fills the first bound and y1 the second, the same pairing Calc_R uses with
                ' El_z2 and El_z1, so callers must pass the elevations in this order.
                I_z1z2 = DynMode.Integral_Phi_Squared(y2, y1, True)
                I_H = DynMode.Integral_Phi_Squared(0, H, True)

                Cm = Phi_zm * (((1 / H) * I_z1z2) ^ 0.5) / ((1 / H) * I_H)

                If Out Is Nothing = False Then
                    Out.Add("Phi(zm)", "Maximum value of Phi(z) at Maximum deflection", Phi_zm, Units, Unit_None3, Nothing)
                    Out.Add("I_z1z2", "Integral From z1 to z2 of [Phi^2 dz]", I_z1z2, Units, Unit_None3, Nothing)
                    Out.Add("I_H", "Integral From 0 to H of [Phi^2 dz]", I_H, Units, Unit_None3, Nothing)
                    Out.Add("Cm", "Mode Shape Const: Phi(zm)*[(1/H)*I_z1z2]^0.5 / [(1/H)*I_H]", Cm, Units, Unit_None3, Nothing)
                End If

                Return Cm
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        'Factor for tapered risers per App E3.2.1
        Public Function Calc_R(ByVal DynMode As clsDynMode,
                               ByVal El_z1 As Double, ByVal El_z2 As Double,
                               Optional ByRef Out As clsOutput_Collection = Nothing,
                               Optional ByVal Units As String = "ENGLISH") As Double
            '--------------------------------------------------------------
            Dim H As Double, I_z1z2 As Double, I_H As Double
            Dim R As Double

            Try
                H = Calc_H(DynMode, Nothing, "ENGLISH")
                I_z1z2 = DynMode.Integral_Phi_Squared(El_z2, El_z1, True)
                I_H = DynMode.Integral_Phi_Squared(0, H, True)

                ' R is the fraction of the full-height Phi^2 integral lying between the two
                ' elevations. For example, I_z1z2 = 9 and I_H = 25 give R = 0.36. An I_H of 0
                ' yields Infinity or NaN rather than an exception.
                R = I_z1z2 / I_H

                If Out Is Nothing = False Then
                    Out.Add("I_z1z2", "Integral From z1 to z2 of [Phi^2 dz]", I_z1z2, Units, Unit_None3, Nothing)
                    Out.Add("I_H", "Integral From 0 to H of [Phi^2 dz]", I_H, Units, Unit_None3, Nothing)
                    Out.Add("R", "Constant for taperd stacks:  I_z1z2 / I_H", R, Units, Unit_None3, Nothing)
                End If

                Return R
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        '-------------------------------------
        Function Calc_Amd(ByVal D As Double, ByVal DynMode As clsDynMode,
                          ByVal Me1 As Double, Optional ByRef Out As clsOutput_Collection = Nothing,
                          Optional ByVal Units As String = "ENGLISH") As Double
            '-------------------------------------
            Dim C1 As Double, Cm As Double
            Dim Mr As Double, am_D As Double

            Try
                ' Returns am/D using the same expression that Calc_A1 builds. The mass ratio comes
                ' from DynMode.Me1 inside Calc_Mr.
                C1 = Calc_C1(D, Nothing, "ENGLISH")

                ' Cm follows the class-level UseAvgPhi flag and is computed without writing output
                ' rows.
                Cm = Calc_Cm(DynMode, UseAvgPhi)

                'Calc the mass ratio and displacement
                Mr = Calc_Mr(DynMode, D)

                ' Example: C1 = 0.5, Cm = 2, Mr = 10 and Lambda*Bs = 0.04 give (0.5*2) / (10*0.2)
                ' = 0.5.
                am_D = (C1 * Cm) / (Mr * (Calc_Lambda(DynMode, D, Nothing, "ENGLISH") * DynMode.Bs) ^ 0.5)

                If Out Is Nothing = False Then Out.Add("am/D", "Ratio of rms Dynamic Displacement / Avg Diameter", am_D, Units, Unit_None3, Nothing)

                Return am_D
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Builds A1 = C1*Cm / (mr*sqrt(Lambda*Bs)), one of the two inputs to Calc_Am. Each helper
        ''' is called with no output collection, so only A1 itself is logged.
        ''' </summary>
        Function Calc_A1(ByVal D As Double, ByVal DynMode As clsDynMode,
                         ByVal Me1 As Double, Optional ByRef Out As clsOutput_Collection = Nothing,
                         Optional ByVal Units As String = "ENGLISH") As Double
            Dim C1 As Double, Cm As Double, Mr As Double
            Dim Lambda As Double
            Dim A1 As Double

            Try
                C1 = Calc_C1(D, Nothing, "ENGLISH")
                Cm = Calc_Cm(DynMode, UseAvgPhi)
                Mr = Calc_Mr(DynMode, D)
                Lambda = Calc_Lambda(DynMode, D, Nothing, "ENGLISH")

                ' Example: C1 = 0.5, Cm = 2, Mr = 10, Lambda = 4 and Bs = 0.01 give sqrt(0.04) =
                ' 0.2 and A1 = 1 / 2 = 0.5.
                A1 = (C1 * Cm) / (Mr * (Lambda * DynMode.Bs) ^ 0.5)

                If Out Is Nothing = False Then Out.Add("A1", "Constant:  C1 * Cm / [mr * (Bs*Lambda)^0.5]", A1, Units, Unit_None3, Nothing)
                Return A1
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' A2 = C2 / (mr*Bs), with Bs read from DynMode. For example, C2 = 0.6, mr = 2 and Bs =
        ''' 0.01 give 0.6 / 0.02 = 30.
        ''' </summary>
        Function Calc_A2(ByVal DynMode As clsDynMode, ByVal C2 As Double, ByVal mr As Double,
                         Optional ByRef Out As clsOutput_Collection = Nothing,
                         Optional ByVal Units As String = "ENGLISH") As Double
            Dim A2 As Double
            Dim BS As Double

            BS = DynMode.Bs
            A2 = C2 / (mr * BS)

            Try
                If Out Is Nothing = False Then Out.Add("A2", "Constant:  C2 / (mr * Bs)", A2, Units, Unit_None3, Nothing)
                Return A2
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' The returned am is D times the square root of the positive root y of 4*A2*y^2 + (1-A2)*y
        ''' - A1^2 = 0. The numerator and 8*A2 are the quadratic formula with a = 4*A2, b = 1-A2 and
        ''' c = -A1^2. A2 = 0 makes the denominator zero.
        ''' </summary>
        Function Calc_Am(ByVal D As Double, ByVal A1 As Double, ByVal A2 As Double,
                         Optional ByRef Out As clsOutput_Collection = Nothing,
                         Optional ByVal Units As String = "ENGLISH") As Double
            Dim Am_Num As Double
            Dim A2_den As Double, Am_D As Double
            Dim am As Double

            Try
                ' Example: A1 = 0.1 and A2 = 1 give Am_Num = 0 + sqrt(16*0.01) = 0.4, then 0.4 / 8
                ' = 0.05, so am/D = sqrt(0.05), about 0.2236.
                Am_Num = -(1 - A2) + ((1 - A2) ^ 2 + 16 * (A1 ^ 2) * A2) ^ 0.5
                A2_den = 8 * A2
                Am_D = (Am_Num / A2_den) ^ 0.5
                am = D * Am_D

                If Out Is Nothing = False Then
                    Out.Add("am_num", "Numerator: -(1-A2) + ((1-A2)^2 + 16*A1^2 * A2)^0.5 ", Am_Num, Units, Unit_None3, Nothing)
                    ' am is logged with a length unit, while the numerator and the ratio stay
                    ' dimensionless; Am_D itself is not written.
                    Out.Add("am", "Para E-3.2, rms dynamic displ:  D* [am_num / (8*A2)]^0.5 ", am, Units, Unit_Len_Big, Nothing)
                End If

                Return am
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        '--------------------------------
        Function Calc_ghat(ByVal DynMode As clsDynMode, ByVal D As Double, ByVal Bs As Double,
                           ByVal r As Double, ByRef MrBs As Double,
                           Optional ByRef Out As clsOutput_Collection = Nothing,
                           Optional ByVal Units As String = "ENGLISH") As Double
            '--------------------------------
            Dim G_Hat As Double, G_Hat_Min As Double, Mr_Bs As Double

            ' Returns the peak factor gh and also hands mr*Bs back through the ByRef MrBs, so a
            ' caller gets both from one call.
            Try
                'Init
                G_Hat = 0.0     'Initialize

                'Calc Mr * Bs
                Mr_Bs = Calc_Mr(DynMode, D) * Bs

                'Set Mr_Bs for return
                MrBs = Mr_Bs

                'Calc Limit case for Mr_Bs
                G_Hat_Min = 0.8 * r

                ' The three strings are formatted even when Out is Nothing, because they are only
                ' spliced into the row labels.
                Dim tmpMin As Double = 0.4 * r
                Dim MrBs_Str As String = Unit_None3.SendStrToForm(MrBs, Units, False, False)
                Dim RminBs_Str As String = Unit_None3.SendStrToForm(G_Hat_Min, Units, False, False)
                Dim tmp_Str As String = Unit_None3.SendStrToForm(tmpMin, Units, False, False)

                If Out Is Nothing = False Then
                    Out.Add("mr*Bs", "Product of mr * Bs", MrBs, Units, Unit_None3, Nothing)
                    Out.Add("0.8*r", "0.8 * R", G_Hat_Min, Units, Unit_None3, Nothing)
                    Out.Add("0.4*r", "0.4 * R", tmpMin, Units, Unit_None3, Nothing)
                End If

                ' Above 0.8r the factor is 4 and below 0.4r it is 1.6. A value exactly on either
                ' threshold goes to the interpolation branch, which gives the same 4 or 1.6 there,
                ' so the curve is continuous.
                If Mr_Bs > 0.8 * r Then
                    G_Hat = 4.0
                    If Out Is Nothing = False Then Out.Add("gh", "Since mr*Bs [" & MrBs_Str & "] > 0.8*r [" & RminBs_Str & "] --> 4", G_Hat, Units, Unit_Accel, Nothing)

                ElseIf Mr_Bs < 0.4 * r Then
                    G_Hat = 1.6
                    If Out Is Nothing = False Then Out.Add("gh", "mr*Bs [" & MrBs_Str & "] < 0.4*r [" & tmp_Str & "] --> 1.6", G_Hat, Units, Unit_Accel, Nothing)

                Else
                    ' The slope -2.4 / (-0.4r) simplifies to 6/r. Example: r = 1 and mr*Bs = 0.6
                    ' give 6*(0.6-0.8) + 4 = 2.8.
                    G_Hat = (-2.4 / (-0.4 * r)) * (Mr_Bs - 0.8 * r) + 4.0
                    If Out Is Nothing = False Then Out.Add("gh", "Since 0.8*r > mr*Bs > 0.4*r --> Interpolate between 4 & 1.6", G_Hat, Units, Unit_Accel, Nothing)
                End If

                Return G_Hat
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        '--------------------------------
        Function Calc_gs(ByVal DynMode As clsDynMode, ByVal D As Double, ByVal Bs As Double,
                         ByVal r As Double,
                         Optional ByRef Out As clsOutput_Collection = Nothing,
                         Optional ByVal Units As String = "ENGLISH") As Double
            '--------------------------------
            Dim g As Double, Min As Double, Mr_Bs As Double

            ' Same banding as Calc_ghat, but between 2 and 1.5. This method does not hand mr*Bs
            ' back to the caller.
            Try
                g = 0.0

                'Calc Mr * Bs
                Mr_Bs = Calc_Mr(DynMode, D) * Bs

                Min = 0.8 * r
                Dim tmpMin As Double = 0.4 * r

                Dim tmpMr_Bs As String = Unit_None3.SendStrToForm(Mr_Bs, Units, False, False)
                Dim MR_BS_Min_Str As String = Unit_None3.SendStrToForm(Min, Units, False, False)
                Dim tmp_Str As String = Unit_None3.SendStrToForm(tmpMin, Units, False, False)


                If Out Is Nothing = False Then
                End If

                ' As in Calc_ghat, values equal to 0.8r or 0.4r fall through to the interpolation,
                ' which reproduces the 2 or 1.5 endpoints.
                If Mr_Bs > 0.8 * r Then
                    g = 2.0
                    If Out Is Nothing = False Then Out.Add("gs", "Since Mr*Bs [" & tmpMr_Bs & "] > 0.8*r [" & MR_BS_Min_Str & "] --> 2", g, Units, Unit_Accel, Nothing)
                ElseIf Mr_Bs < 0.4 * r Then
                    g = 1.5
                    If Out Is Nothing = False Then Out.Add("gs", "Since Mr*Bs [" & tmpMr_Bs & "] < 0.4*r [" & tmp_Str & "] --> 1.5", g, Units, Unit_Accel, Nothing)
                Else
                    ' The slope -0.5 / (-0.4r) is 1.25/r. Example: r = 1 and mr*Bs = 0.6 give
                    ' 1.25*(-0.2) + 2 = 1.75.
                    g = (-0.5 / (-0.4 * r)) * (Mr_Bs - 0.8 * r) + 2.0
                    If Out Is Nothing = False Then Out.Add("gs", "Since 0.8*r > Mr*Bs > 0.4*r  --> Interpolate between 2 & 1.5", g, Units, Unit_Accel, Nothing)
                End If

                Return g
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        '-------------------------------------------
        Function Calc_Mr(ByVal DynMode As clsDynMode, D As Double,
                      Optional ByRef Out As clsOutput_Collection = Nothing,
                      Optional ByVal Units As String = "ENGLISH") As Double
            Dim Mr As Double

            ' Divides DynMode.Me1 by 0.00238*D^2*32.2. Example: D = 2 gives a denominator of
            ' 0.306544, so Me1 = 30.6544 yields Mr = 100.
            Mr = DynMode.Me1 / (0.00238 * (D ^ 2) * 32.2)  'para E-1.6

            ' The row is always labelled ENGLISH; the Units argument is not used here.
            If Out Is Nothing = False Then Out.Add("Mr", "Dimensionless Mass: Me / (0.00238 * D ^ 2 * 32.2)", Mr, "ENGLISH", Unit_None2, Nothing)
            Return Mr
        End Function


        Function Calc_Accel(ByVal Am As Double, ByVal n As Double,
                      Optional ByRef Out As clsOutput_Collection = Nothing,
                      Optional ByVal Units As String = "ENGLISH") As Double
            Dim Accel As Double

            ' Scales am by the square of 2*pi*n. Example: am = 0.1 and n = 1 give 0.1 * 39.478,
            ' about 3.948.
            Accel = Am * (2 * Math.PI * n) ^ 2

            If Out Is Nothing = False Then Out.Add("Accel", "Acceleration at the top of the stack: am*(2 * PI * n)^2", Accel, "ENGLISH", Unit_Accel, Nothing)
            Return Accel
        End Function

        '-----------------------------------------------
        Public Function Calc_Zm(ByVal DynMode As clsDynMode, ByVal FEA As clsRisFEA,
                    Optional ByRef Out As clsOutput_Collection = Nothing,
                    Optional ByVal Units As String = "ENGLISH") As Double
            '-----------------------------------------------
            'Returns the elevation where maximum Mode Shape Occurs
            Dim MaxValue As Double
            Dim N As Integer
            Dim zm As Double  'Elevation off deck @ max mode shape

            Try
                ' N is passed to MaxMode and then used as an index into FEA.Joints, so it must
                ' hold a valid joint index after this call.
                DynMode.MaxMode(N, MaxValue)

                ' The joint's Y is divided by 12; for example, Y = 600 gives zm = 50.
                zm = FEA.Joints(N).Y / 12

                If Out Is Nothing = False Then Out.Add("zm", "The elevation where maximum Mode Shape Occurs", zm, "ENGLISH", Unit_Elev2, Nothing)

                Return zm
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        '---------------------------------------------------------
        Function Calc_NumCycles(ByVal NatFreq As Double,
                         ByVal Vc As Double, ByVal Vzcr As Double,
                         ByVal I As Double, ByVal Units As String, ByRef Out As clsOutput_Collection) As Long
            '---------------------------------------------------------
            Dim Rv As Double, N As Long

            Try
                ' A positive class-level Cycles_Override replaces the formula entirely, and CLng
                ' rounds it to a whole count.
                If Cycles_Override > 0 Then
                    N = CLng(Cycles_Override)
                    ' Out is used without a Nothing check in both branches, so callers must pass a
                    ' collection.
                    Out.Add("N", "Number of Cycles manually entered by user", N, "ENGLISH", Unit_Sci2, Nothing)
                Else
                    ' Rv = Vc*sqrt(I)/Vzcr. Example: Vc = 10, I = 1 and Vzcr = 50 give Rv = 0.2.
                    Rv = Vc * I ^ 0.5 / Vzcr
                    ' With Rv = 0.2, NatFreq = 1 and Life = 50, N = 1e10 * 0.04 * exp(-0.6), about
                    ' 2.195e8. CLng rounds to the nearest integer and throws OverflowException if
                    ' the product exceeds the Long range.
                    N = CLng(NatFreq * (Life / 50) * 10 ^ 10 * (Rv ^ 2) * Math.Exp(-15 * Rv ^ 2))

                    Out.Add("Rv", "Vc * I^0.5 / Vzcr", Rv, "ENGLISH", Unit_None2, Nothing)
                    Out.Add("N", "# Cycles: n*(T/50)*(10^10)*(Ratio^2)*Exp(-15*Rv^2) {App E-3.3}", N, Units, Unit_Sci2, Nothing)
                End If

                Return N
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        '-----------------------------------------------------
        Function Vortex_Variable(ByRef FEA As clsRisFEA,
                                 ByRef DynMode As clsDynMode,
                                 _Wind_ASCE705 As Wind_ASCE7.clsWind_ASCE705,
                                 Defl_Criteria As Module_Defl_Criteria.clsDefl_Criteria,
                                 _Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria,
                                 ByVal Units As String,
                                 ByRef TOC_orig As clsTOC_Collection) As clsOutput_Collection
            '----------------------------------------------------
            Try
                Dim RisElems As clsRisElem_Collection = FEA.RisElems
                Dim H As Double = FEA.RisElems.StackHt
                Dim Out As New clsOutput_Collection
                ' Dm is the average WindOD between H and 2H/3, i.e. over the top third of the
                ' stack height.
                Dim Dm As Double = RisElems.AvgODRange(H, 2 * H / 3, "WindOD")

                Dim Varies As Boolean = False
                ' Only elements whose Elev is above 2H/3 are tested. The loop stops at the first
                ' one deviating from Dm by more than 10%; for example, Dm = 48 and OD = 54 give
                ' 6/48 = 0.125, so the stack is marked as variable.
                For i As Integer = 0 To RisElems.Count - 1
                    Dim RisElem As clsRisElem = RisElems(i)
                    Dim RisElev As Double = RisElem.Elev
                    Dim Bot As Double = FEA.RisElems.ElBot(RisElem)
                    Dim RisOD As Double = RisElem.WindOD

                    If RisElev > 2 * H / 3 Then
                        If System.Math.Abs(CDbl(RisOD) - Dm) / Dm > 0.1 Then
                            Varies = True
                            Exit For
                        End If
                    Else
                    End If
                Next

                Out.AddBlank()
                Out.Add("Dm", "Mean Diameter over top 1/3 of stack", Dm, "ENGLISH", Unit_Len_Big, Nothing)
                Out.Add("Variable", "Does OD in top 1/3 of stack vary by more than 10% from Dm", Boolean_To_String(Varies), Units, Unit_String, Nothing)
                Out.AddBlank()

                ' Without a variation, or when the class-level Const_Dia is set, one
                ' constant-diameter Vortex run with False, 0, 0 and no collector is the whole
                ' result, and the pair sweep is skipped.
                If Varies = False Or Const_Dia = True Then
                    Out.AddHdr("   Worst Case Analysis", "ASME STS-1 Vortex Shedding Analysis", "Worst Case Analysis using Constant Diameter formulations", "NEUTRAL", HorizontalAlignment.Center, Nothing, 12, FontStyle.Bold)
                    Out.AddBlank()
                    If Const_Dia = True And Varies = True Then Out.AddLine("Variable Stack, but User has elected to use constant diameter equations for the analysis.", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                    Out.Add(Vortex(FEA, DynMode, _Wind_ASCE705, Defl_Criteria, _Damp_Criteria, Units, TOC_orig, False, 0, 0, Nothing))
                    Return Out
                End If

                'Calc moments for all combinations and pick best case
                Dim oStart As Integer = 0
                Dim oEnd As Integer = RisElems.Count - 1

                '---------------------
                'List to hold data
                Dim VarList As New clsVariable_STS_Collection
                ' Each element O is paired with one later element i, and Vortex is run for that
                ' pair with a clsVariable_STS collecting its results.
                For O As Integer = oStart To oEnd
                    Dim oElem As clsRisElem = RisElems(O)
                    Dim Elev_o As Double = oElem.Elev

                    Dim StartI As Integer = 0
                    Dim EndI As Integer = 0

                    ' Scans forward from O+1 for the first element whose elevation is at least H/3
                    ' below O's. Example: H = 90, Elev_o = 90 and later elevations 80, 60 and 55
                    ' give differences 10 and then 30, so 60 is chosen.
                    For I As Integer = O + 1 To oEnd
                        Dim iElem As clsRisElem = RisElems(I)
                        Dim Elev_i As Double = iElem.Elev
                        Dim Diff As Double = Elev_o - Elev_i

                        If Diff >= H / 3 Then
                            StartI = I
                            EndI = I
                            Exit For
                        End If
                    Next

                    ' A found index is at least O+1 and so never 0. A zero therefore means no
                    ' element lay H/3 below, and O gets no run; StartI and EndI are equal, so the
                    ' inner loop runs once.
                    If StartI > 0 And EndI > 0 Then
                        For i As Integer = StartI To EndI
                            Dim v As New clsVariable_STS
                            ' Vortex's return value is discarded here; only what it records into v
                            ' reaches VarList.
                            Vortex(FEA, DynMode, _Wind_ASCE705, Defl_Criteria, _Damp_Criteria, Units, TOC_orig, True, O, i, v)
                            VarList.Add(v)
                        Next
                    End If
                Next

                '---------------------------------
                'Table Detail
                Out.Add(VarList.TableCreate(Units))
                ' The pair table is added first; the worst-case detail follows under its own
                ' header.
                Out.AddBlank()


                '----------------------------------
                'Table Worst Case
                Out.AddHdr("   Worst Case Analysis", "ASME STS-1 Vortex Shedding Analysis", "Detailed analysis of z1 and z2 that give the worst case results", "NEUTRAL", HorizontalAlignment.Center, Nothing, 12, FontStyle.Bold)
                Dim wc As clsVariable_STS = VarList.WorstCase
                ' When WorstCase reports z1 and z2 both equal to 0, no detailed rerun is appended,
                ' and the output ends with the header.
                If wc.z1 = 0 And wc.z2 = 0 Then
                Else
                    ' The worst case's z1 and z2 are passed in the same argument slots that the
                    ' sweep filled with O and i, with no collector, so that Vortex writes its full
                    ' detailed output.
                    Out.Add(Vortex(FEA, DynMode, _Wind_ASCE705, Defl_Criteria, _Damp_Criteria, Units, TOC_orig, True, wc.z1, wc.z2, Nothing))
                End If

                Return Out
            Catch ex As Exception
                Throw ex
            End Try
        End Function

    End Class

End Module
