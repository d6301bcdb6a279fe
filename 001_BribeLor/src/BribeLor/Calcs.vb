Option Strict Off
Option Explicit On

Imports AppState
Imports ErrorLogging
Imports MecaLibrary.MecaFunctions

Namespace BribeLor
Public Module Calcs

    ''' <summary>
    ''' Module-level, so every FCICIND call overwrites these and concurrent callers share them.
    ''' Values left here describe only the most recent call.
    ''' </summary>
    Private lamfa As Single
    Private ThicknessFactor As Single
    Private kFactor As Single
    Private lamda As Single
    Private dume2 As Single
    Private Fyld_p As Single

#Region "Steel Process Piping Calculations"

    ''' <summary>
    ''' All inputs are in ksi and D and T share a unit. The result is an allowable stress when ASD
    ''' is true and a design strength otherwise.
    ''' </summary>
    Public Function FaPipe(ByRef Slend As Single, ByRef AFy As Single, _
                           ByRef AE As Single, ByRef D As Single, ByRef T As Single, ByVal ASD As Boolean) As Single
        ''----------------------------------------------------------------------
        ''	Purpose:	Steel Axial Compressive Stress (Ignoring Flexural-Torsional Buckling)
        ''
        ''	Inputs:		Slend   :   Effective Length / Radius of Gyration
        ''          	AFy     :   Yield Stress, ksi
        ''				AE      :   Elastic Modulus, ksi
        ''              D       :   Pipe Outer Diameter
        ''              T       :   Pipe Wall Thickness
        ''              ASD     :   If ASD = True, Return Allowable Stress, Otherwise, Return Strength
        ''
        ''	Outputs:	Fa      :	Axial Compressive Stress (Allowable or Strength), ksi
        ''----------------------------------------------------------------------
        Dim DivT As Single, LambdaR As Single, LambdaR1 As Single, _
            Lambda As Single, FcrelTube As Single, Fcr1Tube As Single, Fcr As Single

        Try
            '---Check D/T for Compact Section
            DivT = D / T
            LambdaR = 0.07 * AE / AFy
            LambdaR1 = 0.31 * AE / AFy
            ' 9.8696… is π², so this is the Euler elastic buckling stress π²E/(KL/r)². Slend must
            ' be nonzero.
            FcrelTube = 9.869604401089358 * AE / (Slend ^ 2)
            If DivT <= LambdaR1 Then
                ' 4.71√(E/Fy) separates inelastic from elastic buckling. For example, Fy = 35 and
                ' E = 29000 give a limit of about 135.6.
                If Slend <= 4.71 * ((AE / AFy) ^ 0.5) Then
                    Fcr = (0.658 ^ (AFy / FcrelTube)) * AFy
                Else
                    Fcr = 0.877 * FcrelTube
                End If
            Else
                ' When D/T exceeds 0.31E/Fy, this reduction factor scales Fy in both the
                ' slenderness limit and the inelastic formula.
                Fcr1Tube = (0.038 * AE / (AFy * DivT)) + (2 / 3)
                If Slend <= 4.71 * ((AE / (Fcr1Tube * AFy)) ^ 0.5) Then
                    Fcr = Fcr1Tube * (0.658 ^ ((Fcr1Tube * AFy) / FcrelTube)) * AFy
                Else
                    Fcr = 0.877 * FcrelTube
                End If
            End If

            ' ASD divides by 1.67, and otherwise the strength is multiplied by the resistance
            ' factor 0.9.
            If ASD Then
                FaPipe = Fcr / 1.67
            Else
                FaPipe = Fcr * 0.9
            End If

            Exit Function
        Catch Exp As Exception
            Throw Exp
        End Try
    End Function

    ''' <summary>
    ''' When GlobalState.HandleErrors is set, a failure is logged, autosave is turned off and the
    ''' function returns 0 rather than throwing.
    ''' </summary>
    Public Function FbPipe(ByRef AFy As Single, ByRef AE As Single, _
                           ByRef D As Single, ByRef T As Single, ByVal ASD As Boolean) As Single
        ''----------------------------------------------------------------------
        ''	Purpose:	Steel Flexural Compressive Stress
        ''
        ''	Inputs:		AFy     :   Yield Stress, ksi
        ''				AE      :   Elastic Modulus, ksi
        ''              D       :   Pipe Outer Diameter
        ''              T       :   Pipe Wall Thickness
        ''              ASD     :   If ASD = True, Return Allowable Stress, Otherwise, Return Strength
        ''
        ''	Outputs:	Fb      :	Flexural Stress (Allowable or Strength), ksi
        ''----------------------------------------------------------------------
        Try
            Dim Fb As Single, DivT As Single, Z As Single, J As Single, Fcr As Single
            Dim LambdaP As Single, LambdaR As Single, Fcr1 As Single, Fcr2 As Single

            ''----Check D/T for Compact Section
            DivT = D / T
            LambdaP = CSng(0.07 * AE / AFy)
            LambdaR = CSng(0.31 * AE / AFy)
            If DivT <= LambdaP Then
                ' Z is the plastic modulus and J the elastic section modulus, since 0.098175 =
                ' π/32. A compact pipe therefore reaches Z/S times Fy. For example, D = 10 and T =
                ' 0.5 give 45.17 / 33.76 ≈ 1.34 Fy.
                Z = ((D ^ 3) - ((D - 2 * T) ^ 3)) / 6
                J = 0.098175 * ((D ^ 4) - ((D - (2 * T)) ^ 4)) / D
                Fcr = (Z / J) * AFy
            ElseIf DivT > LambdaP And DivT <= LambdaR Then
                Fcr1 = 0.021 * AE / DivT + AFy
                Fcr = CSng(Fcr1)
            Else
                Fcr2 = 0.33 * AE / DivT
                Fcr = CSng(Fcr2)
            End If
            If ASD Then
                FbPipe = CSng(Fcr / 1.67)
            Else
                FbPipe = CSng(Fcr * 0.9)
            End If
            Exit Function
        Catch Exp As Exception
            If Not GlobalState.ShowErrors Then Throw Exp
            ErrorLogger.WriteLog(Exp.Message.ToString(), GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
        End Try
    End Function

#End Region

#Region "Calcs"

    ''' <summary>
    ''' Math.Log gives NaN for negative input and negative infinity for zero, and these carry into
    ''' the result.
    ''' </summary>
    Public Function Log10(ByRef Num As Single) As Single
        ''----------------------------------------------------------------------
        ''	Purpose:    To calculate the base-10 logarithm of a number
        ''
        ''	Inputs:		Given Number
        ''
        ''	Outputs:	Log10 of Number
        ''
        ''----------------------------------------------------------------------
        Return CSng(Math.Log(Num) / Math.Log(10))
    End Function

    ''' <summary>
    ''' Category is divided by 6.89476, the MPa-to-ksi factor, so it must be given in MPa. At or
    ''' above 2,000,000 cycles the curve uses exponent 1/3, and below that it uses 1/5. For example,
    ''' Category 71 with 1e7 cycles gives 10.30 × 0.2^(1/3) ≈ 6.02 ksi.
    ''' </summary>
    Public Function FatigueStrength(ByRef Category As Short, ByRef Cycles As Single) As Single
        ''----------------------------------------------------------------------
        ''	Purpose:    To Calculate the Fatigue Strength
        ''
        ''	Inputs:		Category                :   Fatigue Detail Category
        ''				Cycles                  :   Number of Stress Cycles
        '' 
        ''
        ''	Outputs:	FatigueStrength:Fatigue Strength, ksi
        ''                          
        ''----------------------------------------------------------------------
        Try
            If Cycles >= 2000000 Then
                ' Cycles is ByRef, so capping it here also changes the caller's variable.
                If Cycles > 100000000 Then Cycles = 100000000
                FatigueStrength = CSng((Category / 6.89476) * ((2000000 / Cycles) ^ 0.33333)) '(ksi)
            Else
                FatigueStrength = CSng((Category / 6.89476) * ((2000000 / Cycles) ^ 0.2)) '(ksi)
            End If
            Exit Function
        Catch Exp As Exception
            Throw (Exp)
        End Try
    End Function

    ''' <summary>
    ''' Fyld, fn and fb are ByRef and get overwritten, so the caller sees the thickness-reduced
    ''' yield stress and, when both stresses were zero, fn = fb = 1. It also writes the module-level
    ''' fields. When GlobalState.HandleErrors is set, a failure is logged and the function returns
    ''' 0.
    ''' </summary>
    Public Function FCICIND(ByRef r As Single, ByRef T As Single, ByRef fn As Single, ByRef fb As Single, _
                            ByRef Fyld As Single, ByRef EMod As Single) As Single
        ''----------------------------------------------------------------------
        ''	Purpose:	Conveniently Calculates the Inelastic Critical Buckling Stress for Veesel
        ''
        ''	Inputs:		r       :   Shell mean radius
        ''				T       :   Wall thickness of component
        ''				fn      :   Axial Stress
        ''				fb      :   Bending Stress
        ''				Fyld    :   Yield Stress
        ''				EMod    :   Modulus of Elasticity
        ''
        ''	Outputs:	fo_     :   Inelastic Critical Buckling Stress
        ''
        ''----------------------------------------------------------------------
        ''      fn is considered positive as it is always a tensile stress, both
        ''      membrane or bending. fb can be both negative or positive, tensile
        ''      or compressive. So fb can have a plus or minus sign signifying
        ''      tensile or compressive stress respectively. When fb is negative,
        ''      i.e. It is compressive, the stress fbinclude the t/r effects. When
        ''      fb is tensile, ie it's positive it is supposed to be only the membrane
        ''      stress from the impact and already includes the t/r effect. Local
        ''      Bending stress fb1 has to be modified by multiplying with t/r within
        ''      the subroutine for both the Bending stress from discharge as well as
        ''      critical from member design
        ''----------------------------------------------------------------------
        If fn = 0 And fb = 0 Then
            ' With both stresses zero, the Cr weighting below would divide by zero. Setting both
            ' to 1 weights them equally, giving Cr = (kFactor + s1) / 2.
            fn = 1
            fb = 1
        End If
        Try
            Dim s1 As Double, Cr As Double

            ''----Check if Fyld>36KSI
            If Fyld < 36000 Then
                If T <= 0.625 Then
                    ThicknessFactor = 1
                ElseIf T > 0.625 And T <= 1.375 Then
                    Interpolate(1, ThicknessFactor, 0.96, 0.625, T, 1.375)
                ElseIf T > 1.375 And T <= 2.5 Then
                    Interpolate(0.96, ThicknessFactor, 0.91, 1.375, T, 2.5)
                ElseIf T > 2.5 And T <= 3.125 Then
                    Interpolate(0.91, ThicknessFactor, 0.87, 2.5, T, 3.125)
                ElseIf T > 3.125 And T <= 4 Then
                    Interpolate(0.87, ThicknessFactor, 0.83, 3.125, T, 4)
                Else
                    ThicknessFactor = 0.83
                End If

            ElseIf Fyld > 36000 And Fyld <= 40000 Then
                If T <= 0.625 Then
                    ThicknessFactor = 1
                ElseIf T > 0.625 And T <= 1.375 Then
                    Interpolate(1, ThicknessFactor, 0.96, 0.625, T, 1.375)
                ElseIf T > 1.375 And T <= 2.5 Then
                    Interpolate(0.96, ThicknessFactor, 0.93, 1.375, T, 2.5)
                ElseIf T > 2.5 And T <= 3.125 Then
                    Interpolate(0.93, ThicknessFactor, 0.89, 2.5, T, 3.125)
                ElseIf T > 3.125 And T <= 4 Then
                    Interpolate(0.89, ThicknessFactor, 0.85, 3.125, T, 4)
                Else
                    ThicknessFactor = 0.85
                End If

            ElseIf Fyld > 40000 Then
                If T <= 0.625 Then
                    ThicknessFactor = 1
                ElseIf T > 0.625 And T <= 1.375 Then
                    Interpolate(1, ThicknessFactor, 0.97, 0.625, T, 1.375)
                ElseIf T > 1.375 And T <= 2.5 Then
                    Interpolate(0.97, ThicknessFactor, 0.94, 1.375, T, 2.5)
                ElseIf T > 2.5 And T <= 3.125 Then
                    Interpolate(0.94, ThicknessFactor, 0.92, 2.5, T, 3.125)
                ElseIf T > 3.125 And T <= 4 Then
                    Interpolate(0.92, ThicknessFactor, 0.89, 3.125, T, 4)
                Else
                    ThicknessFactor = 0.89
                End If
            Else
                ThicknessFactor = 1
            End If
            ' The reduced yield stress is written back through the ByRef Fyld, not just used
            ' locally.
            Fyld = ThicknessFactor * Fyld

            lamfa = r / T
            ' The r/T break at 212 switches the knockdown coefficient from 0.83 to 0.7.
            If lamfa <= 212 Then
                kFactor = 0.83 / ((1 + (r / (100 * T))) ^ 0.5)
            Else
                kFactor = 0.7 / ((1 + (r / (100 * T))) ^ 0.5)
            End If
            s1 = 0.189 + 0.811 * kFactor
            Cr = (kFactor * fn + s1 * fb) / (fn + fb)
            dume2 = 0.605 * EMod * T / r
            ' Slenderness here is the square root of yield over the reduced elastic buckling
            ' stress. For example, r = 50, T = 0.5, fn = fb, E = 29e6 and Fyld = 35000 give
            ' kFactor 0.587, s1 0.665, Cr 0.626, dume2 175450 and lamda 0.565, so the result is
            ' about 25410.
            lamda = (Fyld / (Cr * dume2)) ^ 0.5
            ' The boundary is the square root of 2. At or below it the inelastic reduction
            ' applies, and above it the elastic 0.75/lamda² form applies.
            If lamda <= 1.4142135623730951 Then
                Fyld_p = (1 - 0.4 * (lamda ^ 1.2)) * Fyld
            Else
                Fyld_p = 0.75 * Fyld / (lamda ^ 2)
            End If
            FCICIND = Fyld_p / 1.1
            Exit Function
        Catch Exp As Exception
            If Not GlobalState.ShowErrors Then Throw Exp
            ErrorLogger.WriteLog(Exp.Message.ToString(), GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
        End Try
    End Function

    ''' <summary>
    ''' The base allowable is half of yield. It is reduced only when HE/D reaches 21 or D/T reaches
    ''' 130, and D and T must share a unit.
    ''' </summary>
    Public Function FIndian(ByRef D As Single, ByRef T As Single, ByRef Fyld As Single, _
                            ByRef HE As Single) As Single
        ''----------------------------------------------------------------------
        ''	Purpose:	Conveniently Calculates the Inelastic Critical Buckling Stress for Veesel
        ''
        ''	Inputs:		D       :   Shell diameter
        ''				T       :   Wall thickness of component
        ''				Fyld    :   Yield Stress
        ''              HE      :   Equivalent vessel height
        ''	Outputs:	fo_     :   Inelastic Critical Buckling Stress
        ''
        ''----------------------------------------------------------------------
        Try
            Dim s11 As Single, s12 As Single

            ''----The following calculation is done in AISC Design Guide #5----
            If HE / D < 21 Then
                s11 = 1
            Else
                s11 = 1 / (0.84 + (0.019 * HE / D) ^ 2)
            End If
            If D / T < 130 Then
                s12 = 1
            Else
                ' For example, D/T = 200 gives 270 × 0.005 × (1 − 0.335) ≈ 0.90.
                s12 = 270 * (T / D) * (1 - (67 * (T / D)))
            End If
            FIndian = 0.5 * Fyld * s11 * s12
            Exit Function
        Catch Exp As Exception
            If Not GlobalState.ShowErrors Then Throw Exp
            ErrorLogger.WriteLog(Exp.Message.ToString(), GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
        End Try
    End Function

    ''' <summary>
    ''' The table rows run Period 0 to 0.2. Elev outside that range matches no interval and the
    ''' function returns 0. The search runs downward, so an Elev on a shared boundary takes the
    ''' higher interval, which gives the same value.
    ''' </summary>
    Public Function CalcE1(ByRef Elev As Single, ByRef Liner As Boolean) As Single
        ''----------------------------------------------------------------------
        ''	   Purpose:		To determine E1 Based on Response Spectrum Curve
        ''
        ''	   Inputs:      Elev(Sgl)       :       Tank Natural Period
        ''                  Liner(Boo)      :       For Fixed Based Tank Calculation
        ''
        ''	   Outputs:     Return(Sgl)     :   E1
        ''----------------------------------------------------------------------
        Dim Period(9) As Single
        Dim E1(9) As Single, E2(9) As Single
        Dim I As Short

        Try
            Period(1) = 0.0 : E1(1) = 1.2 : E2(1) = 1.3
            Period(2) = 0.025 : E1(2) = 1.7 : E2(2) = 2.5
            Period(3) = 0.05 : E1(3) = 1.9 : E2(3) = 3.1
            Period(4) = 0.075 : E1(4) = 2.1 : E2(4) = 3.5
            Period(5) = 0.1 : E1(5) = 2.3 : E2(5) = 3.75
            Period(6) = 0.125 : E1(6) = 2.45 : E2(6) = 4.1
            Period(7) = 0.15 : E1(7) = 2.6 : E2(7) = 4.3
            Period(8) = 0.175 : E1(8) = 2.7 : E2(8) = 4.5
            Period(9) = 0.2 : E1(9) = 2.75 : E2(9) = 4.7
            For I = 9 To 1 Step -1
                If Elev <= Period(I) And Elev >= Period(I - 1) Then
                    If Liner Then
                        ' Liner selects the E1 column, and otherwise the E2 column is used.
                        CalcE1 = CSng((E1(I - 1) - E1(I)) / (Period(I - 1) - Period(I))) * (Elev - Period(I)) + E1(I)
                    Else
                        CalcE1 = CSng((E2(I - 1) - E2(I)) / (Period(I - 1) - Period(I))) * (Elev - Period(I)) + E2(I)
                    End If
                    Exit Function
                End If
            Next

            Exit Function
        Catch Exp As Exception
            Throw Exp
        End Try
    End Function

    ''' <summary>
    ''' Stack height arrives in feet and is looked up in metres. A height above 1000 m matches no
    ''' row, so all components stay 0 and the result is 0.
    ''' </summary>
    Public Function StackHeightFactor(ByRef E1 As Single, ByVal StackHt As Double) As Single
        ''----------------------------------------------------------------------
        ''	   Purpose: To Calculate System Damping
        ''
        ''	   Inputs:
        ''                      E1      :   E1 (Sgl)
        ''                      StackHt :   Height of stack (Dbl.) [ft]
        ''
        ''	   Outputs:
        ''					   Return : Factor interpolated by stack height and E1 (Sgl.)
        ''
        ''----------------------------------------------------------------------
        Dim Ht(9) As Single, Component1(9) As Single, Component2(9) As Single, _
            Component3(9) As Single
        Dim Height As Single, Comp1 As Single, Comp2 As Single, Comp3 As Single
        Dim I As Short

        Try
            Ht(1) = 0.0 : Component1(1) = 0.7 : Component2(1) = 0.0 : Component3(1) = 0.0
            Ht(2) = 45.0 : Component1(2) = 0.7 : Component2(2) = 0.0 : Component3(2) = 0.0
            Ht(3) = 60.0 : Component1(3) = 0.65 : Component2(3) = 0.75 : Component3(3) = 0.0
            Ht(4) = 120.0 : Component1(4) = 0.6 : Component2(4) = 0.65 : Component3(4) = 0.75
            Ht(5) = 150.0 : Component1(5) = 0.55 : Component2(5) = 0.6 : Component3(5) = 0.7
            Ht(6) = 300.0 : Component1(6) = 0.45 : Component2(6) = 0.5 : Component3(6) = 0.6
            Ht(7) = 450.0 : Component1(7) = 0.0 : Component2(7) = 0.4 : Component3(7) = 0.5
            Ht(8) = 1000.0 : Component1(8) = 0.0 : Component2(8) = 0.4 : Component3(8) = 0.5

            ''----Convert Ft into m----
            Height = CSng(StackHt * 0.3048)
            For I = 8 To 1 Step -1
                If Height <= Ht(I) And Height >= Ht(I - 1) Then
                    Comp1 = CSng(((Component1(I - 1) - Component1(I)) / (Ht(I - 1) - Ht(I))) * (Height - Ht(I)) + Component1(I))
                    Comp2 = CSng(((Component2(I - 1) - Component2(I)) / (Ht(I - 1) - Ht(I))) * (Height - Ht(I)) + Component2(I))
                    Comp3 = CSng(((Component3(I - 1) - Component3(I)) / (Ht(I - 1) - Ht(I))) * (Height - Ht(I)) + Component3(I))
                    Exit For
                End If
            Next

            ' The three components are the values at E1 = 0.05, 0.1 and 0.2, and results beyond
            ' the ends are clamped. For example, E1 = 0.075 gives the midpoint of Comp1 and Comp2.
            If E1 <= 0.05 Then
                StackHeightFactor = Comp1
            ElseIf E1 >= 0.2 Then
                StackHeightFactor = Comp3
            ElseIf E1 > 0.05 And E1 <= 0.1 Then
                StackHeightFactor = CSng((((Comp2 - Comp1) / (0.1 - 0.05)) * (E1 - 0.05) + Comp1))
            Else
                StackHeightFactor = CSng((((Comp3 - Comp2) / (0.2 - 0.1)) * (E1 - 0.1) + Comp2))
            End If

            Exit Function
        Catch Exp As Exception
            If Not GlobalState.ShowErrors Then Throw Exp
            ErrorLogger.WriteLog(Exp.Message.ToString(), GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
        End Try
    End Function

    ''' <summary>
    ''' Only the MkBa column feeds the result. Elev outside 0 to 1000 matches no row and the
    ''' function returns 0.
    ''' </summary>
    Public Function CalcMk(ByRef Elev As Single) As Single
        ''----------------------------------------------------------------------
        ''	Purpose: To Calculate Reduction Factor - Mk
        ''
        ''	Inputs:
        ''              Elev    :   Z/Hd (Sgl)
        ''
        ''	Outputs:
        ''					   Return : Mk Reduction factor (Sgl.)
        ''
        ''----------------------------------------------------------------------
        Dim Mk(9) As Single, MkBa(9) As Single, MkDa(9) As Single
        Dim I As Short

        Try
            Mk(1) = 0.0 : MkBa(1) = 0.6 : MkDa(1) = 0.83
            Mk(2) = 10.0 : MkBa(2) = 0.6 : MkDa(2) = 0.83
            Mk(3) = 20.0 : MkBa(3) = 0.55 : MkDa(3) = 0.75
            Mk(4) = 40.0 : MkBa(4) = 0.48 : MkDa(4) = 0.65
            Mk(5) = 60.0 : MkBa(5) = 0.46 : MkDa(5) = 0.6
            Mk(6) = 100.0 : MkBa(6) = 0.42 : MkDa(6) = 0.54
            Mk(7) = 200.0 : MkBa(7) = 0.38 : MkDa(7) = 0.46
            Mk(8) = 350.0 : MkBa(8) = 0.35 : MkDa(8) = 0.4
            Mk(9) = 1000.0 : MkBa(9) = 0.35 : MkDa(9) = 0.4

            For I = 9 To 1 Step -1
                If Elev <= Mk(I) And Elev >= Mk(I - 1) Then
                    CalcMk = CSng((MkBa(I - 1) - MkBa(I)) / (Mk(I - 1) - Mk(I))) * (Elev - Mk(I)) + MkBa(I)
                    Exit Function
                End If
            Next

            Exit Function
        Catch Exp As Exception
            If Not GlobalState.ShowErrors Then Throw Exp
            ErrorLogger.WriteLog(Exp.Message.ToString(), GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
        End Try
    End Function

    ''' <summary>
    ''' The SagRatio table descends from 10 to 0.333, and the four Z columns correspond to damping
    ''' 0.02, 0.05, 0.1 and 0.2.
    ''' </summary>
    Public Function CalcSag(ByRef Freq As Single, ByRef Damp As Single) As Single
        ''----------------------------------------------------------------------
        ''	 Purpose: To Calculate Multiplication Factor for Chimney Diameter
        ''                Effects (CalcDi) to get Sag factor
        ''
        ''	Inputs:		Freq        : Vortex Shedding Frequency (Sgl)
        ''              Damp        : % damping of the chimney (Sgl)
        ''
        ''	Outputs:		Return  : Multiplication Factor for diameter of chimney
        ''						        effects (Sgl.)
        ''
        ''----------------------------------------------------------------------
        Dim SagRatio(10) As Single, Z(10, 4) As Single, _
            SagRatio1(10) As Single, SagRatio2(10) As Single, SagRatio3(10) As Single
        Dim SagRatio4 As Single, Freq1 As Single, Freq2 As Single, Sag As Single
        Dim I As Short

        Try
            ''----Calculate multiplication factor at different % of Damping modes
            ''----Setup Z and SagRatio Variables
            ''----Rectifanular Projection

            ''----Rectangular Table
            SagRatio(1) = 10.0 : Z(1, 1) = 0.28 : Z(1, 2) = 0.19 : Z(1, 3) = 0.15 : Z(1, 4) = 0.12
            SagRatio(2) = 3.333 : Z(2, 1) = 0.28 : Z(2, 2) = 0.188 : Z(2, 3) = 0.15 : Z(2, 4) = 0.12
            SagRatio(3) = 2.5 : Z(3, 1) = 0.27 : Z(3, 2) = 0.18 : Z(3, 3) = 0.14 : Z(3, 4) = 0.11
            SagRatio(4) = 1.25 : Z(4, 1) = 0.175 : Z(4, 2) = 0.125 : Z(4, 3) = 0.097 : Z(4, 4) = 0.073
            SagRatio(5) = 0.833 : Z(5, 1) = 0.126 : Z(5, 2) = 0.095 : Z(5, 3) = 0.07 : Z(5, 4) = 0.05
            SagRatio(6) = 0.625 : Z(6, 1) = 0.098 : Z(6, 2) = 0.073 : Z(6, 3) = 0.055 : Z(6, 4) = 0.039
            SagRatio(7) = 0.5 : Z(7, 1) = 0.079 : Z(7, 2) = 0.06 : Z(7, 3) = 0.046 : Z(7, 4) = 0.03
            SagRatio(8) = 0.417 : Z(8, 1) = 0.067 : Z(8, 2) = 0.05 : Z(8, 3) = 0.04 : Z(8, 4) = 0.027
            SagRatio(9) = 0.357 : Z(9, 1) = 0.06 : Z(9, 2) = 0.045 : Z(9, 3) = 0.036 : Z(9, 4) = 0.022
            SagRatio(10) = 0.333 : Z(10, 1) = 0.058 : Z(10, 2) = 0.041 : Z(10, 3) = 0.032 : Z(10, 4) = 0.022

            ' Both bracketing rows are set to the same row, so the value does not vary with Freq
            ' inside this branch.
            If Freq < 0.333 Then
                SagRatio1(1) = Z(1, 1) : SagRatio1(2) = Z(1, 2) : SagRatio1(3) = Z(1, 3) : SagRatio1(4) = Z(1, 4)
                SagRatio2(1) = Z(1, 1) : SagRatio2(2) = Z(1, 2) : SagRatio2(3) = Z(1, 3) : SagRatio2(4) = Z(1, 4)
                Freq1 = SagRatio(1)
                Freq2 = SagRatio(2)
            ElseIf Freq > 10 Then
                SagRatio1(1) = Z(10, 1) : SagRatio1(2) = Z(10, 2) : SagRatio1(3) = Z(10, 3) : SagRatio1(4) = Z(10, 4)
                SagRatio2(1) = Z(10, 1) : SagRatio2(2) = Z(10, 2) : SagRatio2(3) = Z(10, 3) : SagRatio2(4) = Z(10, 4)
                Freq1 = SagRatio(10)
                Freq2 = SagRatio(10)
            Else
                ' The rows descend, so the match test is reversed compared with an ascending
                ' table.
                For I = 1 To 10
                    If Freq <= SagRatio(I) And Freq >= SagRatio(I + 1) Then
                        SagRatio1(1) = Z(I, 1) : SagRatio1(2) = Z(I, 2) : SagRatio1(3) = Z(I, 3) : SagRatio1(4) = Z(I, 4)
                        SagRatio2(1) = Z(I + 1, 1) : SagRatio2(2) = Z(I + 1, 2) : SagRatio2(3) = Z(I + 1, 3) : _
                                       SagRatio2(4) = Z(I + 1, 4)
                        Freq1 = SagRatio(I)
                        Freq2 = SagRatio(I + 1)
                        Exit For
                    End If
                Next
            End If

            ' The first pass interpolates each damping column at Freq. The second pass below
            ' interpolates across damping.
            For I = 1 To 4
                Interpolate(SagRatio1(I), SagRatio3(I), SagRatio2(I), Freq1, Freq, Freq2)
            Next

            ' Damping outside 0.02 to 0.2 is clamped to the end columns.
            If Damp >= 0.2 Then
                SagRatio4 = SagRatio3(4)
            ElseIf Damp <= 0.02 Then
                SagRatio4 = SagRatio3(1)
            Else
                If Damp <= 0.2 And Damp >= 0.1 Then
                    Interpolate(SagRatio3(4), SagRatio4, SagRatio3(3), 0.2, Damp, 0.1)
                ElseIf Damp <= 0.1 And Damp >= 0.05 Then
                    Interpolate(SagRatio3(3), SagRatio4, SagRatio3(2), 0.1, Damp, 0.05)
                Else
                    Interpolate(SagRatio3(2), SagRatio4, SagRatio3(1), 0.05, Damp, 0.02)
                End If
            End If

            CalcSag = SagRatio4

            Exit Function
        Catch Exp As Exception
            If Not GlobalState.ShowErrors Then Throw Exp
            ErrorLogger.WriteLog(Exp.Message.ToString(), GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
        End Try
    End Function

    ''' <summary>
    ''' K below 5 or above 50 is clamped to the end coefficients.
    ''' </summary>
    Public Function CalcCv(ByRef K As Single) As Single
        ''----------------------------------------------------------------------
        ''	Purpose: To Calculate Vortex Shedding Frequency Coefficient
        ''
        ''	Inputs:		K       :   Chimney aspect ratio (Sgl)
        ''
        ''	Outputs:	Return  :   Vortex Shedding Frequency Coefficient (Sgl.)
        ''
        ''----------------------------------------------------------------------
        Dim Ratio(10) As Single, Cv0(10) As Single
        Dim I As Short

        Try
            ''----Tabulate Coefficient----
            Ratio(1) = 5.0 : Cv0(1) = 1.02
            Ratio(2) = 10.0 : Cv0(2) = 1.12
            Ratio(3) = 15.0 : Cv0(3) = 1.19
            Ratio(4) = 20.0 : Cv0(4) = 1.25
            Ratio(5) = 25.0 : Cv0(5) = 1.3
            Ratio(6) = 30.0 : Cv0(6) = 1.35
            Ratio(7) = 35.0 : Cv0(7) = 1.39
            Ratio(8) = 40.0 : Cv0(8) = 1.43
            Ratio(9) = 45.0 : Cv0(9) = 1.47
            Ratio(10) = 50.0 : Cv0(10) = 1.5

            ''----Interpolate Coefficient
            If K < 5.0 Then
                CalcCv = Cv0(1)
            ElseIf K > 50.0 Then
                CalcCv = Cv0(10)
            Else
                ' The loop does not exit on a match. A K on a shared boundary matches two
                ' intervals, and both give the same table value.
                For I = 1 To 9
                    If K >= Ratio(I) And K <= Ratio(I + 1) Then
                        Interpolate(Cv0(I), CalcCv, Cv0(I + 1), Ratio(I), K, Ratio(I + 1))
                    End If
                Next
            End If

            Exit Function
        Catch Exp As Exception
            If Not GlobalState.ShowErrors Then Throw Exp
            ErrorLogger.WriteLog(Exp.Message.ToString(), GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
        End Try
    End Function

    ''' <summary>
    ''' Ties return the earliest argument. If any comparison involves NaN, every test can fail and
    ''' Val5 is returned.
    ''' </summary>
    Public Function CalcMax(ByRef Val1 As Single, ByRef Val2 As Single, _
                            ByRef Val3 As Single, ByRef Val4 As Single, _
                            ByRef Val5 As Single) As Single
        ''----------------------------------------------------------------------
        ''	Purpose: Determine the Max. Value
        ''
        ''	Inputs:		Val1    :   Value 1 (Sgl)
        ''              Val2    :   Value 2 (Sgl)
        ''              Val3    :   Value 3 (Sgl)
        ''              Val4    :   Value 4 (Sgl)
        ''              Val5    :   Value 5 (Sgl)
        ''
        ''	Outputs:	Return  :   Max Value (Sgl.)
        ''
        ''----------------------------------------------------------------------
        Try
            If Val1 >= Val2 And Val1 >= Val3 And Val1 >= Val4 And Val1 >= Val5 Then
                CalcMax = Val1
            ElseIf Val2 >= Val1 And Val2 >= Val3 And Val2 >= Val4 And Val2 >= Val5 Then
                CalcMax = Val2
            ElseIf Val3 >= Val1 And Val3 >= Val2 And Val3 >= Val4 And Val3 >= Val5 Then
                CalcMax = Val3
            ElseIf Val4 >= Val1 And Val4 >= Val2 And Val4 >= Val3 And Val4 >= Val5 Then
                CalcMax = Val4
            Else
                CalcMax = Val5
            End If
            Exit Function
        Catch Exp As Exception
            If Not GlobalState.ShowErrors Then Throw Exp
            ErrorLogger.WriteLog(Exp.Message.ToString(), GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
        End Try
    End Function

#End Region

End Module
End Namespace
