' Computes CICIND 2010 wind loads for a stack model and writes them as a rich-text report, along
' with a spring-mass vortex-excitation model for the lowest mode. Calc_Wind_Press reads geometry
' and the lowest frequency from the FEA model, fills the class-level Zelevs and EffWindArea lists
' and sets a default air density. It then calls Wind_Pressures and prints the input factors, gust
' terms and a per-elevation load table. The vortex functions form a chain: St gives Vcr, Vcr gives
' Ren, and Ren selects Cln and Ka_max_n. Mon, Can, Scn and Kan then combine into Kpn and Sigma_yn,
' which scale un_list into deflections and inertial forces. Nothing is cached, so Zelevs, un_list
' and m_list must stay index-aligned and unchanged while a result is being built.
Option Strict Off
Option Explicit On

Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary
Imports MecaLibrary.MecaRTB


Partial Public Module Code_CICIND10

    Partial Public Class clsCICIND10

        ''' <summary>
        ''' Builds and returns a new RichTextBox holding the whole wind-pressure report. Units
        ''' controls only whether extra English columns appear in the table; every other line is
        ''' printed as METRIC or with the caller's Units for the damping ratios. TOC is passed
        ''' through to Table_Create. Any exception is rethrown to the caller.
        ''' </summary>
        Public Function Calc_Wind_Press(ByVal FEA As Meca_RisFEA.clsRisFEA, ByVal RefElevs As Meca_RefElevs.clsRefElevs, ByVal Units As String, ByRef TOC As MecaOutput.clsTOC_Collection) As RichTextBox
            Dim RTB As New RichTextBox

            Try
                ' Populate 
                '--------------------------------------------------------------
                Dim i, j, k As Single
                ' These 201-element arrays are declared here but no statement in this method reads
                ' or writes them.
                Dim Atop_Frac(200) As Single
                Dim Q(200) As Single
                Dim X_Dir(200) As Single
                Dim Z_Dir(200) As Single
                Dim Vavg, Davg, Tavg As Single

                Dim Htot As Double = FEA.RisElems.StackHt()
                ' Stack height plus base distance, converted from feet to metres with 0.3048. For
                ' example, a 100 ft stack on a 10 ft base gives 110 × 0.3048 = 33.53 m.
                j = (Htot + RefElevs.Base_Dist) * 0.3048            'height of stack above grade, including additions (HT), in Meters
                k = Htot * 0.3048                                   'height of stack, in Meters, no additions
                ' The average wind outer diameter over the whole stack is kept in i and copied to
                ' Davg. Davg is printed as a length and scaled again by 0.3048 on the
                ' multiple-stack line.
                i = FEA.RisElems.AvgOD("Whole Stack", "WindOD")
                Davg = i                                                                        'diamter used for moment calcs

                ' Average thickness from the model, scaled by 25.4 to millimetres.
                Tavg = FEA.RisElems.AvgThk("Whole Stack", FEA.Config.Corroded) * 25.4           'stack thickness.  Does not use Diam as input, using ID & THK to calc
                Vavg = Vb                                                                       'Wind Loading


                ' Only the lowest-frequency mode is used, matching the report heading that
                ' pressures are based on the lowest natural frequency.
                Dim freq As Double = FEA.DynModes.MinFreqMode.Frequency


                'Setup Effective Wind Diameter
                '------------------------------

                Dim str, str2 As String
                Dim Align As HorizontalAlignment

                ' Appends one wind area and one elevation per riser element, in element order.
                ' This keeps EffWindArea and Zelevs index-aligned for the table columns and for
                ' the trapezoid integrals further down.
                For ElemIdx As Integer = 0 To FEA.RisElems.Count - 1         'Fig 5/3, Cl 5.4.3.2.2
                    Dim RE As Riser_Elements.clsRisElem = FEA.RisElems(ElemIdx)
                    EffWindArea.Add(RE.WindAreas.Total)
                    Zelevs.Add(RE.Elev)
                Next


                'Set to standard density or calculated density
                '-------------------------------------------------------------------------
                If AirDens = 0 Then AirDens = AirDensity(0)


                'Perform Wind Analysis
                '---------------------
                WindLoads.Clear()
                ' This call must come after the element lists and the air density are set up
                ' above, since those are the shared inputs available to it.
                Wind_Pressures()      'Calculate pressures


                'Create Summary Tables
                '---------------------------

                Align = HorizontalAlignment.Left

                RTB_Blank_Line(RTB)

                str = " CICIND 2010 Wind Loadings"
                str2 = "Pressures calculated based upon lowest natural frequency"
                RTB_Hdr_Line2(RTB, "Wind Pressures per CICIND 2010", "NEUTRAL", str, str2)
                RTB_Blank_Line(RTB)


                ' Vb is printed in METRIC units, and so are most of the lines below. Only Bs, Ba
                ' and the total damping follow the caller's Units argument.
                RTB_Norm_Line_Units(RTB, "Vb   : Basic Wind Speed, 10 min mean wind speed @ 10 m above grade", Vb, MecaUnits.Unit_Velocity, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "h    : Height of Chimney", (Htot + RefElevs.Base_Dist) * 0.3048, MecaUnits.Unit_Len_Big, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "d    : Average Diameter", Davg, MecaUnits.Unit_Len_Big, "METRIC", , , Align)
                ' The printed t is the class value used by Ba, not the Tavg computed above.
                RTB_Norm_Line_Units(RTB, "t    : Average Thickness over top 1/3", t, MecaUnits.Unit_Len, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "f1   : Minimum Natural Frequency", freq, MecaUnits.Unit_Hz, "METRIC", , , Align)
                RTB_Blank_Line(RTB)


                RTB_Norm_Line_Units(RTB, "Vtop : Velocity at top of Chimney/Stack", Vtop, MecaUnits.Unit_Velocity, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "Bs   : Structural Damping Ratio (Table 7.5)", Bs, MecaUnits.Unit_None4, Units, , , Align)
                ' Calling Ba() here recomputes Vtop. Damping on the next line calls Ba() again, so
                ' both values come from the same V(h).
                RTB_Norm_Line_Units(RTB, "Ba   : Aerodynamic Damping Ratio: 2.7e-6*Vtop/(f1*t)  (Eqn 7.51)", Ba(), MecaUnits.Unit_None4, Units, , , Align)
                RTB_Norm_Line_Units(RTB, "B    : Total Along Wind Damping Ratio (Ba + Bs)", Damping, MecaUnits.Unit_None4, Units, , , Align)
                RTB_Blank_Line(RTB)

                RTB_Norm_Line_Units(RTB, "zb   : Stack Base Elev above Grade (for Kz adjustment)", (RefElevs.Base_Dist) * 0.3048, MecaUnits.Unit_Len_Big, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "ze   : Stack Enclosed below this Elev (no wind <= He)", (RefElevs.Encl_Elev) * 0.3048, MecaUnits.Unit_Len_Big, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "Kt   : Topographical Factor", KT, MecaUnits.Unit_None3, "METRIC", , , Align)
                ' The spacing and top-third diameter lines are printed only when a positive
                ' spacing between stacks is set. For a single stack, nothing is added.
                If VibSpacing > 0 Then
                    RTB_Norm_Line_Units(RTB, "a    : Spacing of Multiple stacks", VibSpacing * 0.3048, MecaUnits.Unit_Len_Big, "METRIC", , , Align)
                    RTB_Norm_Line_Units(RTB, "d    : Avg Diameter of top 1/3 of Stack", Davg * 0.3048, MecaUnits.Unit_Len_Big, "METRIC", , , Align)
                Else

                End If


                RTB_Blank_Line(RTB)

                RTB_Norm_Line_Units(RTB, "Cat  : Terrain Category (Table 7.1)", Category, MecaUnits.Unit_String, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "a    : Terrain Category Factor (Table 7.2)", a, MecaUnits.Unit_None3, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "b    : Terrain Category Factor (Table 7.2)", i, MecaUnits.Unit_None3, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "c    : Terrain Category Factor (Table 7.2)", c, MecaUnits.Unit_None3, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "Beta : Terrain Category Factor (Table 7.4)", Beta, MecaUnits.Unit_None3, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "Zo   : Terrain Cateogry Value (Table 7.1)", Zo, MecaUnits.Unit_Len, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "Zmin : Height below which the wind speed is the same (Table 7.1)", Zmin, MecaUnits.Unit_Len, "METRIC", , , Align)
                RTB_Blank_Line(RTB)

                RTB_Norm_Line_Units(RTB, "Zs   : 0.6 * h (Para 7.2.3.3.2)", Zs, MecaUnits.Unit_Len, "METRIC", , , Align)
                ' L is evaluated at Zs, so this line uses whatever Zs holds at print time.
                RTB_Norm_Line_Units(RTB, "L(Zs): 300*(Z/300)^Beta  if Z<Zmin then Z=Zmin (Eqn 7.21)", L(Zs), MecaUnits.Unit_Len, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "Rd   : 1/Nd - (1/(2*Nd))*(1-exp(-2*Nd))  (Eqn 7.22)", Rd(), MecaUnits.Unit_None3, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "Rh   : 1/Nh - (1/(2*Nh))*(1-exp(-2*Nh))  (Eqn 7.22)", Rh(), MecaUnits.Unit_None3, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "Sl   : Power Spectral Density: 6.8*fl/(1+10.2*fl)^(5/3) (Eqn 7.19)", Sl(), MecaUnits.Unit_None3, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "B^2  : Background Factor 1/(1+0.9*(b+h / L(Zs))^0.63)   (Eqn 7.17)", BB, MecaUnits.Unit_None3, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "R^2  : Resonance Response Factor:  (PI/(4*B))*Sl*Rh*Rd (Eqn 7.18)", RR, MecaUnits.Unit_None3, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "fl   : f1*L(zs) / V(zs) (Eqn 7.20)", Fl, MecaUnits.Unit_None3, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "pa   : Air Density", AirDens, MecaUnits.Unit_Density, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "Nd   : 4.6*fl*d / L(Zs)  (Eqn 7.23)", Nd(), MecaUnits.Unit_None3, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "Nh   : 4.6*fl*h / L(Zs)  (Eqn 7.23)", Nh(), MecaUnits.Unit_None3, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "vT   : 600*f1 * (R^2 / (B^2 + R^2))^0.5  & vT >= 48 (Eqn 7.16)", vT, MecaUnits.Unit_None3, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "g    : Peak Factor (Eqn 7.15)", g(), MecaUnits.Unit_None3, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "G    : Gust Factor (Eqn 7.14)", Gust, MecaUnits.Unit_None3, "METRIC", , , Align)
                RTB_Blank_Line(RTB)

                RTB_Norm_Line_Units(RTB, "Ki   : Interference Factor (Taken as 1 per Para 7.2.6)", Ki, MecaUnits.Unit_None3, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "Ka   : End Effect Factor (Eqn 7.12)", Ka, MecaUnits.Unit_None3, "METRIC", , , Align)
                ' Re_Str is passed as a preformatted string with Unit_String, so it is printed as
                ' text rather than converted.
                RTB_Norm_Line_Units(RTB, "Re   : Reynolds Number:  6.9*10^4 * Vtop * d  (Eqn 7.11)", Re_Str, MecaUnits.Unit_String, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "Cdo  : Basic Shape Factor based upon Reynolds Number (Eqn 7.10)", Cdo(), MecaUnits.Unit_None3, "METRIC", , , Align)
                RTB_Norm_Line_Units(RTB, "Cd   : ki * ka * Cdo (Eqn 7.9)", Cd, MecaUnits.Unit_None3, "METRIC", , , Align)


                RTB_Blank_Line(RTB)
                '=================================================================================================================================================================
                '  Create Table & Assign Column Titles
                '-----------------------------------------------------------------------
                Dim Table As New MecaTables.clsTableData
                Dim Ret_RTB As New RichTextBox

                With Table
                    ' With ENGLISH units, a leading elevation column in feet from Zelevs_ft is
                    ' added. The metric column on the next line is always added, so English
                    ' reports show both.
                    If Units = "ENGLISH" Then .Cols.AddCol("z", "", MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Zelevs_ft, "ENGLISH", "ENGLISH")
                    .Cols.AddCol("z", "", MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Zelevs, "METRIC", "METRIC")
                    .Cols.AddCol("z1", "", MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Z1_List, "METRIC", "METRIC")
                    .Cols.AddCol("K(z1)", "", MecaUnits.Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Kz_list, "METRIC", "METRIC")
                    .Cols.AddCol("V(z1)", "", MecaUnits.Unit_Velocity, HorizontalAlignment.Right, HorizontalAlignment.Center, Vz_list, "METRIC", "METRIC")
                    .Cols.AddCol("Aw", "", MecaUnits.Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, EffWindArea, "METRIC", "METRIC")
                    .Cols.AddCol("Wm", "", MecaUnits.Unit_UniForce_lb_ft, HorizontalAlignment.Right, HorizontalAlignment.Center, wm_list, "METRIC", "METRIC")
                    .Cols.AddCol("Wg", "", MecaUnits.Unit_UniForce_lb_ft, HorizontalAlignment.Right, HorizontalAlignment.Center, wg_list, "METRIC", "METRIC")
                    .Cols.AddCol("W", "", MecaUnits.Unit_UniForce_lb_ft, HorizontalAlignment.Right, HorizontalAlignment.Center, W_list, "METRIC", "METRIC")
                    ' Like the elevation column, an English copy of the design load column is
                    ' added only for ENGLISH units, after the metric W column.
                    If Units = "ENGLISH" Then .Cols.AddCol("W", "", MecaUnits.Unit_UniForce_lb_ft, HorizontalAlignment.Right, HorizontalAlignment.Center, W_English_list, "ENGLISH", "ENGLISH")

                    ' Pe is always shown in metric. Wload_Units_List("METRIC") multiplies each
                    ' stored value by the wind-pressure metric factor.
                    .Cols.AddCol("Pe", "", MecaUnits.Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, Wload_Units_List("METRIC"), "METRIC", "METRIC")

                    .SetAll("    Wind Loading Summary", "Wind Loading Summary", "", 4, 80, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, True, HorizontalAlignment.Left, False)
                    .AddNote("z1    = Elevation above grade: z + zb")
                    .AddNote("K(z1) = Height Factor:  a*(z1/10)^b  &  if z1<zmin then z1 = zmin  (Eqn 7.2)")
                    .AddNote("V(z1) = 10 Min mean design wind speed @ elev z1:  K(z1)*Kt*Vb")
                    .AddNote("Aw    = Total effective wind area, refer to 'Wind Area Summary' for details")
                    .AddNote("        Area includes shape factors.  Units are Area per unit length.")
                    .AddNote("Wm    = 10 Min mean wind load per unit height: 0.5* pa * V(Z1)^2 * Aw (Eqn 7.6)")
                    .AddNote("Wg    = Wind Gust: (3*(G-1)/h)*(z/h)*{Integral of [wm*z dz] from 0 to h} (Eqn 7.13)")
                    .AddNote("W     = Design wind load per unit height: Wm + Wg   (Eqn 7.5)")
                    .AddNote("Pe    = Equiv Press (Used elsewhere in analysis):  W / Aw")

                End With
                RTB_Blank_Line(RTB)

                ' The finished table is rendered through Table_Create with the caller's TOC and
                ' appended to the report.
                RTBAppend(RTB, Table.Table_Create(TOC), 0)
                RTB_Norm_Line(RTB, 0, " ")


                '=================================================================================================================================================================
                RTB_Blank_Line(RTB)

                Return RTB

            Catch ex As Exception
                Throw ex
            End Try

        End Function



        ''' <summary>
        ''' Returns a new instance with only Vb, KT and Category copied. The lists, density, damping
        ''' and vortex settings keep whatever a fresh clsCICIND10 starts with.
        ''' </summary>
        Friend Function Clone() As clsCICIND10
            Dim NewCICIND10 As New clsCICIND10

            With NewCICIND10                          'Clone all the inputs
                .Vb = Me.Vb
                .KT = Me.KT
                .Category = Me.Category
            End With

            Return NewCICIND10


        End Function

#Region " Velocity "

        ''' <summary>
        ''' Total damping ratio is structural plus aerodynamic. For example, Bs = 0.002 and Ba =
        ''' 0.0081 give 0.0101.
        ''' </summary>
        Public Function Damping() As Double
            Return Bs + Ba()
        End Function

        ''' <summary>
        ''' The velocity at the top is the velocity profile V evaluated at height h.
        ''' </summary>
        Public Function Vtop() As Double
            Return V(h)
        End Function

        ''' <summary>
        ''' t is divided by 1000 to convert millimetres to metres. For example, Vtop = 30, f1 = 1 Hz
        ''' and t = 10 mm give 2.7e-6 × 30 / 0.01 = 0.0081.
        ''' </summary>
        Public Function Ba() As Double      'Per Eq 7.51
            Return 2.7 * (10 ^ -6) * Vtop() / (f1 * (t / 1000.0))
        End Function

        ''' <summary>
        ''' Returns a new list parallel to WLoad_list. For "ENGLISH" (compared case-insensitively),
        ''' the stored values are copied unchanged. For any other text, each value is multiplied by
        ''' Unit_WindPress.Metric_Per_English. An empty WLoad_list gives an empty result.
        ''' </summary>
        Public Function Wload_Units_List(ByVal Units As String) As ArrayList
            Dim i As Integer
            Wload_Units_List = New ArrayList
            Try

                For i = 0 To WLoad_list.Count - 1
                    If UCase(Units) = "ENGLISH" Then
                        Wload_Units_List.Add(WLoad_list(i))
                    Else
                        Wload_Units_List.Add(WLoad_list(i) * MecaUnits.Unit_WindPress.Metric_Per_English)
                    End If
                Next

            Catch ex As Exception
                Throw ex
            End Try
        End Function


#Region "Vortex excitation"

        ''' <summary>
        ''' Only the exact text "SINGLE" selects the single-stack value 0.2. Any other VibGroup uses
        ''' the spacing-to-diameter ratio VibSpacing / d1 in piecewise linear bands. For example, a
        ''' ratio of 3 gives 0.0016 × 3 + 0.13745 = 0.14225. Ratios above 16.6 fall back to 0.2.
        ''' </summary>
        Public Function St() As Double              ' (5/11)
            If VibGroup = "SINGLE" Then
                Return 0.2                          ' (5/11)
            Else
                Dim a_Dia As Single = VibSpacing / d1
                If a_Dia <= 1.6 Then                ' (5/11)
                    Return 0.114                    ' (5/11)
                ElseIf a_Dia > 1.6 And a_Dia <= 5 Then
                    Return 0.0016 * a_Dia + 0.13745 ' (5/11)
                ElseIf a_Dia > 5 And a_Dia <= 10 Then
                    Return 0.0062 * a_Dia + 0.1147  ' (5/11)
                ElseIf a_Dia > 10 And a_Dia <= 15 Then
                    Return 0.003 * a_Dia + 0.1463   ' (5/11)
                ElseIf a_Dia > 15 And a_Dia <= 16.6 Then
                    Return 0.0022 * a_Dia + 0.165755 ' (5/11)
                Else
                    Return 0.2                      ' (5/11)
                End If
            End If
        End Function
        ''' <summary>
        ''' Critical velocity is frequency times diameter over St. For example, fn = 1, d1 = 2 and
        ''' St = 0.2 give 10.
        ''' </summary>
        Public Function Vcr() As Double            ' (5/10)
            Return fn * d1 / St()               ' (5/10)
        End Function
        ''' <summary>
        ''' The limit velocity is 1.25 times the velocity at height h.
        ''' </summary>
        Public Function Vlimit() As Double         ' (5/15)
            Return 1.25 * V(h)                      ' (5/15)
        End Function
        ''' <summary>
        ''' Ren uses the critical velocity from Vcr, not the design wind speed. For example, Vcr =
        ''' 10 and d1 = 2 give 67000 × 10 × 2 = 1.34e6.
        ''' </summary>
        Public Function Ren() As Double            ' (5/12)
            Return 67000 * Vcr() * d1       ' (5/12)
        End Function
        ''' <summary>
        ''' Formats Ren in the "0.00E0" scientific pattern with leading spaces trimmed.
        ''' </summary>
        Public Function Ren_Str() As String
            Ren_Str = LTrim(Format(Ren(), "0.00E0"))
        End Function


        ''' <summary>
        ''' Below 2e5, Cln is held at 0.7, and at 5e5 or above it is held at 0.2. Between the two,
        ''' Interpolate_LogLin is given both bounds, the current Ren and the two end values. With
        ''' the Ren example above, 1.34e6 gives 0.2.
        ''' </summary>
        Public Function Cln() As Double            ' (5/13)
            If Ren() <= 200000 Then
                Return 0.7                         ' (5/13)
            ElseIf Ren() >= 500000 Then
                Return 0.2                         ' (5/13)
            Else                                  ' (5/13)
                Return Interpolate_LogLin(200000, Ren(), 500000, 0.7, 0.2)

            End If
        End Function
        ''' <summary>
        ''' For example, Iv(h) = 0.15 gives 0.25. Any Iv(h) above 0.25 is capped at 0.35.
        ''' </summary>
        Public Function Bv() As Double             ' (5/16) damping mass
            Bv = 0.1 + Iv(h)                      ' (5/16)
            If Bv > 0.35 Then
                Bv = 0.35                          ' (5/16)
            End If
        End Function

#End Region


#Region "Spring-in_mass model"

        ''' <summary>
        ''' Trapezoid rule over consecutive Zelevs pairs, using the matching un_list entries.
        ''' un_list must have at least as many entries as Zelevs. Each strip is weighted by
        ''' Zelevs(i) - Zelevs(i+1), so the sign of the result follows the order of the elevations.
        ''' For example, un = 0 and 1 at Z = 10 and 0 gives 0.5 × (0 + 1) × 10 = 5. Fewer than two
        ''' elevations gives 0.
        ''' </summary>
        Public Function Integral_un_squared() As Double  'integral (un^2)*dze from 0 to h, trapozoid
            Dim Integration As Double = 0
            Integral_un_squared = 0
            Try
                For i As Integer = 0 To Zelevs.Count - 2
                    Dim Zbot As Double = Zelevs(i)
                    Dim Zmid As Double = Zelevs(i + 1)
                    Dim ubot As Double = un_list(i)
                    Dim umid As Double = un_list(i + 1)
                    Integration = Integration + 0.5 * (ubot ^ 2 + umid ^ 2) * (Zbot - Zmid)
                Next
                Return Integration

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' For each strip, the mean of m is multiplied by the mean of un², rather than taking the
        ''' trapezoid of the product. For example, m = 2 and 4 with un = 0 and 1 over a 10 m strip
        ''' gives 3 × 0.5 × 10 = 15. m_list must be index-aligned with Zelevs and un_list.
        ''' </summary>
        Public Function Integral_m_un_squared() As Double  'integral (m*un^2) dze from 0 to h, trapozoid
            Dim Integration As Double = 0
            Integral_m_un_squared = 0
            Try
                For i As Integer = 0 To Zelevs.Count - 2
                    Dim Zbot As Double = Zelevs(i)
                    Dim Zmid As Double = Zelevs(i + 1)
                    Dim ubot As Double = un_list(i) ^ 2
                    Dim umid As Double = un_list(i + 1) ^ 2
                    Dim mbot As Double = m_list(i)
                    Dim mmid As Double = m_list(i + 1)
                    Integration = Integration + 0.5 * (mbot + mmid) * (0.5 * (ubot + umid)) * (Zbot - Zmid)
                Next
                Return Integration

            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Returns a fixed factor of 1, which is used inside Can.
        ''' </summary>
        Public Function Lambda() As Double
            Return 1
        End Function

        ''' <summary>
        ''' Equivalent modal mass is the mass-weighted mode integral divided by the unweighted one.
        ''' The examples above give 15 / 5 = 3. Both are Doubles, so a zero denominator yields
        ''' Infinity or NaN rather than an exception.
        ''' </summary>
        Public Function Mon() As Double            ' (5/16)
            Return Integral_m_un_squared() / Integral_un_squared() ' (5/16)
        End Function
        ''' <summary>
        ''' Recomputes St, Cln, Bv, Mon and both integrals on every call. Each Mon call integrates
        ''' the mode shape again, and the final term integrates it once more.
        ''' </summary>
        Public Function Can() As Double            ' (5/9)
            Return 0.000142 * AirDens * Lambda() * d1 ^ 3 * Cln() ^ 2 / (St() ^ 4 * Mon() * Bv() * Integral_un_squared()) ' (5/9)
        End Function
        ''' <summary>
        ''' This uses the same Ren bands as Cln: 2.8 up to 2e5, 0.9 from 5e5, and Interpolate_LogLin
        ''' in between.
        ''' </summary>
        Public Function Ka_max_n() As Double       ' (5/17)
            If Ren() <= 200000 Then
                Return 2.8                          ' (5/17)
            ElseIf Ren() >= 500000 Then
                Return 0.9                          ' (5/17)
            Else
                Return Interpolate_LogLin(200000, Ren(), 500000, 2.8, 0.9)
            End If

        End Function
        ''' <summary>
        ''' For Iv(h) above 0.25, the factor is fixed at 0.25 × Ka_max_n. Otherwise it is (1 -
        ''' 3·Iv). Both branches give 0.25 at exactly Iv = 0.25. For example, Iv = 0.1 gives 0.7 ×
        ''' Ka_max_n.
        ''' </summary>
        Public Function Kan() As Double            ' (5/17)
            If Iv(h) > 0.25 Then
                Return Ka_max_n() * 0.25           ' (5/17)
            Else
                Return Ka_max_n() * (1 - 3 * Iv(h)) ' (5/17)
            End If
        End Function
        ''' <summary>
        ''' Scn grows with modal mass and structural damping and falls with air density times
        ''' diameter squared. It does not use aerodynamic damping Ba.
        ''' </summary>
        Public Function Scn() As Double            ' (5/8)
            Return 4 * Math.PI * Mon() * Bs / (AirDens * d1 ^ 2) ' (5/8)
        End Function
        ''' <summary>
        ''' The ratio of the lowest frequency f1 to fn, scaled by 0.4. When fn equals f1, this gives
        ''' 0.4.
        ''' </summary>
        Public Function aln() As Double            ' (5/3)
            Return 0.4 * f1 / fn                   ' (5/3)
        End Function
        Public Function c2n() As Double            ' (5/7)
            Return aln() ^ 2 * Can() / Kan()       ' (5/7)
        End Function
        ''' <summary>
        ''' c1n turns negative once Scn exceeds 4π·Kan. Sigma_yn then relies on the inner square
        ''' root with c2n to keep the total non-negative.
        ''' </summary>
        Public Function c1n() As Double            ' (5/6)
            Return 0.5 * aln() ^ 2 * (1 - Scn() / (4 * Math.PI * Kan())) ' (5/6)
        End Function
        ''' <summary>
        ''' The ratio Scn/(4π·Kan) is raised to the fourth power inside atan. With a zero ratio the
        ''' result is √2 ≈ 1.414. As the ratio grows it approaches √2 × (1 + 1.2·π/2) ≈ 4.08.
        ''' </summary>
        Public Function Kpn() As Double            ' (5/5)
            Return Math.Sqrt(2) * (1 + 1.2 * Math.Atan(0.75 * (Scn() / (4 * Math.PI * Kan())) ^ 4)) ' (5/5)
        End Function
        ''' <summary>
        ''' Calls c1n twice, so the whole Scn and Mon chain, including both integrals, runs twice
        ''' per call.
        ''' </summary>
        Public Function Sigma_yn() As Double       ' (5/4)  Sigma_yn() is actually yn/un.  We later find yn with un 
            Return d1 * Math.Sqrt(c1n() + Math.Sqrt(c1n() ^ 2 + c2n())) ' (5/4)
        End Function
        ''' <summary>
        ''' The deflection at one elevation index is the peak factor times Sigma_yn times the
        ''' mode-shape value there. Index must be valid in un_list.
        ''' </summary>
        Public Function yn(ByVal Index As Integer) As Double         ' (5/2) (5/3) yn() Equals equiv un() at a specific z for modal deflection
            Return Kpn() * Sigma_yn() * un_list(Index)  ' (5/2) (5/3)
        End Function

        ''' <summary>
        ''' Tracks the largest absolute deflection, starting from 0. An empty un_list therefore
        ''' returns 0, and the sign of the deflection is discarded.
        ''' </summary>
        Public Function yn_max() As Double
            yn_max = 0
            For i As Integer = 0 To un_list.Count - 1
                Dim temp As Double = Math.Abs(yn(i))
                If temp > yn_max Then yn_max = temp
            Next
        End Function

        ''' <summary>
        ''' Computes (2π·fn)² × mass × deflection, the inertial force of harmonic motion at
        ''' frequency fn. For example, fn = 1, m = 3 and yn = 0.01 give about 39.48 × 0.03 = 1.18.
        ''' Index must be valid in both m_list and un_list.
        ''' </summary>
        Public Function Force_n(ByVal Index As Integer) As Double    ' (5/14)  F = mass * velocity
            Return (2 * Math.PI * fn) ^ 2 * m_list(Index) * yn(Index) ' (5/14)
        End Function

        ''' <summary>
        ''' Builds one deflection per un_list entry. Each call to yn recomputes Kpn and Sigma_yn, so
        ''' the integrals run again for every element.
        ''' </summary>
        Public Function yn_list() As ArrayList
            yn_list = New ArrayList
            For i As Integer = 0 To un_list.Count - 1
                yn_list.Add(yn(i))
            Next
        End Function

        ''' <summary>
        ''' Builds one force per un_list entry in the same order, so it lines up index for index
        ''' with yn_list and m_list.
        ''' </summary>
        Public Function Fn_list() As ArrayList
            Fn_list = New ArrayList
            For i As Integer = 0 To un_list.Count - 1
                Fn_list.Add(Force_n(i))
            Next

        End Function


#End Region

#End Region


    End Class

End Module
