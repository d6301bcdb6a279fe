' Computes along-wind loads on a chimney by the CICIND 2010 method, using the stack's
' finite-element model, its reference elevations and its damping criteria. Calc_Wind_Press stores
' those three objects and then calls Wind_Pressures. Wind_Pressures runs Setup_Lists to rebuild
' the per-element elevation, height and wind-area lists, then fills result lists element by
' element: height factor, speed, mean and gust loads, pressure and member force. Each factor is a
' small function that is recomputed on every call from the lowest-frequency mode, the average
' diameter and thickness, and the terrain category, so nothing is cached. The results go into an
' output collection as a parameter listing and a summary table, and member loads are added to
' WindLoads.
Partial Public Module Code_CICIND10

    Partial Public Class clsWind_CICIND10


        '-----------------
        'Common Parameters
        '-----------------



        Public Function c() As Double

            ' Terrain factor c depends on the category, e.g. "II" gives 0.19. Matching is exact
            ' and case-sensitive, so any other string, including lower case or blank, leaves c at
            ' 0.0. That zeroes the turbulence intensity Iv, which makes the gust factor 1 and
            ' removes the gust load.
            Dim _c As Double = 0.0

            Select Case Category

                Case "I"
                    _c = 0.14
                Case "II"
                    _c = 0.19
                Case "III"
                    _c = 0.28

            End Select

            Return _c

        End Function


        '----------
        'Eqn 7.21
        '----------
        '+++
        'OK  3-19-19 v13.6
        '+++
        Private Function L(ByVal Z As Double) As Double

            ' Turbulence length scale is 300*(Z/300)^Beta, with Z raised to Zmin when it is below
            ' it; at Z = 300 the result is 300 whatever Beta is. Every caller here passes Zs, so
            ' this value sets the scale used by fL, Nx and the background factor.
            If Z < Zmin() Then
                Return 300.0 * (Zmin() / 300.0) ^ Beta()
            Else
                Return 300.0 * (Z / 300.0) ^ Beta()
            End If

        End Function


        '----------
        'Eqn 7.2
        '----------
        '+++
        'OK  3-19-19 v13.6
        '+++
        Public Function K(ByVal Z As Double) As Double

            'Added "Base_Dist" into equation.  This gives a different Z of calculation.
            Dim Zdum As Double
            ' Height is counted from grade by adding RefElevs.Base_Dist to the element elevation.
            ' It is then floored at Zmin before the power law a*(Zdum/10)^b, so every low
            ' elevation gets the same factor. At Zdum = 10 the factor equals a.
            Zdum = Z + RefElevs.Base_Dist
            If Zdum < Zmin() Then Zdum = Zmin()

            Dim _K As Double
            _K = a() * (Zdum / 10.0) ^ b()

            Return _K

        End Function

        '----------
        'Eqn 7.4
        '----------
        '+++
        'OK  3-19-19 v13.6
        '+++
        Public Function V(ByVal Z As Double) As Double

            Dim _V As Double

            ' Mean design speed at Z is the height factor times the basic speed Vb times the
            ' topographic factor Kt. Vb and Kt are held on the object, not passed in, and Clone
            ' copies them.
            _V = K(Z) * Vb * Kt

            Return _V

        End Function

        '----------
        'Eqn 7.10
        '----------
        Private Function Zs() As Double

            ' Reference height Zs is 60% of the stack height, e.g. h = 50 gives Zs = 30. L, V and
            ' Iv are all evaluated at this height for the gust calculation.
            Return 0.6 * h()

        End Function

        '----------
        'Eqn 7.20
        '----------
        Private Function Fl() As Double

            ' Reduced frequency fL is f1 from the lowest mode times L(Zs) over V(Zs). It feeds
            ' both Nx and the spectral density Sl.
            Return f1() * L(Zs()) / V(Zs())

        End Function

        Private Function Nx(ByVal x As Double) As Double

            Dim _fL As Double = Fl()
            Dim _L As Double = L(Zs())

            ' Nx = 4.6*fL*x/L(Zs), e.g. fL = 2, x = 5 and L = 100 give 0.46. It is called with the
            ' average diameter for Nd and with the stack height for Nh.
            Return 4.6 * _fL * x / _L

        End Function

        Private Function Nd() As Double

            Return Nx(Davg())

        End Function

        ''' <summary>
        ''' Stack height comes from the riser model, converted with Unit_Elev.Metric_Per_English.
        ''' Unlike the height used in K, it does not include Base_Dist.
        ''' </summary>
        Public Function h() As Double
            Return FEA.RisElems.StackHt() * MecaLibrary.MecaUnits.Unit_Elev.Metric_Per_English
        End Function

        Private Function Nh() As Double
            Return Nx(h())
        End Function


        '----------
        'Eqn 7.22
        '----------
        Private Function Rx(ByVal x As Double) As Double

            Dim _Nx As Double = Nx(x)

            ' Size reduction R(N) = 1/N - (1 - e^(-2N))/(2N^2). N = 1 gives 1 - 0.5*0.8647 ≈
            ' 0.568, and R falls toward 0 as N grows. Since Nx reduces to 4.6*f1*x/V(Zs), a zero
            ' f1 or x makes N zero and the divisions give no finite value.
            Return 1.0 / Nx(x) - 1.0 / (2.0 * Nx(x) ^ 2.0) * (1.0 - Math.Exp(-2.0 * Nx(x)))

        End Function

        Private Function Rd() As Double

            Return Rx(Davg())

        End Function
        Private Function Rh() As Double
            Return Rx(h())
        End Function


        '----------
        'Eqn 7.19
        '----------
        Private Function Sl() As Double

            ' Spectral density is 6.8*fL/(1 + 10.2*fL)^(5/3), so fL = 1 gives 6.8/11.2^(5/3) ≈
            ' 0.121.
            Return 6.8 * Fl() / (1.0 + 10.2 * Fl()) ^ (5.0 / 3.0)

        End Function

        '----------
        'Eqn 7.18
        '----------
        Private Function RR() As Double

            Dim _Sl As Double = Sl()
            Dim _Rh As Double = Rx(h())
            Dim _Rd As Double = Rx(Davg())
            Dim _Damp As Double = Damping()

            ' Resonance factor R^2 = pi*Sl*Rh*Rd/(4*B), where B is the total damping Bs + Ba.
            ' Lower damping raises R^2, which in turn raises vT and the gust factor.
            Return Math.PI * _Sl * _Rh * _Rd / (4.0 * Damping())

        End Function

        '----------
        'Eqn 7.17
        '----------
        Private Function BB() As Double
            ' Background factor is 1/(1 + 0.9*r^0.63), with r = (b() + h())/L(Zs). A ratio r of 1
            ' gives 1/1.9 ≈ 0.526.
            Return 1.0 / (1.0 + 0.9 * ((b() + h()) / L(Zs())) ^ 0.63)
        End Function

        Public Function DynMode() As MecaLibrary.Meca_FEA.clsDynMode
            ' Returns the lowest-frequency mode of the FEA model. f1, Bs and Calc_Vb all read it,
            ' so the whole load calculation rests on this one mode.
            Return FEA.DynModes.MinFreqMode()
        End Function

        Public Function f1() As Double
            Return DynMode.Frequency
        End Function
        Public Function AirDens() As Double
            ' A positive density from the damping criteria is used as given. Zero or negative
            ' falls back to the library's air density at 0 °C. Either value is then multiplied by
            ' the Unit_Density_Small factor.
            Dim _Dens As Double = DampCriteria.Air_Dens
            If _Dens <= 0 Then
                Dim T_Celsius As Single = 0.0
                _Dens = MecaLibrary.MecaFunctions.AirDensity(T_Celsius)
            End If
            _Dens *= MecaLibrary.MecaUnits.Unit_Density_Small.Metric_Per_English
            Return _Dens
        End Function
        Public Function Davg() As Double
            ' Average outside diameter over the "Whole Stack" on the "WindOD" basis, converted by
            ' Unit_Len_Big. It is used for Nd, Ka and the reported Reynolds number.
            Return FEA.RisElems.AvgOD("Whole Stack", "WindOD") * MecaLibrary.MecaUnits.Unit_Len_Big.Metric_Per_English
        End Function

        Public Function Tavg() As Double
            ' Average thickness, with corrosion applied according to FEA.Config.Corroded. It is
            ' returned without unit conversion, and Ba and the report scale it themselves.
            Return FEA.RisElems.AvgThk("Whole Stack", FEA.Config.Corroded)
        End Function

        '------------------------------------------------
        'Eqn 7.16
        'Note, v not to be taken less than 48 Hertz.
        '------------------------------------------------
        Private Function vT() As Double

            ' Expected frequency is 600*f1*sqrt(R^2/(B^2 + R^2)), held at no less than 48, e.g. a
            ' computed 30 returns 48. The floor also keeps ln(vT) in g well above zero.
            Dim _vT As Double = 600.0 * f1() * Math.Sqrt(RR() / (BB() + RR()))
            If _vT < 48 Then
                Return 48.0
            Else
                Return _vT
            End If


        End Function

        '----------
        'Eqn 7.7 
        '----------
        Public Function Iv(ByVal Z As Double) As Double

            ' Turbulence intensity is c*(Z/10)^(-b), with Z raised to Zmin first. At Z = 10 it
            ' equals c, e.g. 0.28 for category "III". Z is passed ByVal, so the caller's value is
            ' unchanged.
            If Z <= Zmin() Then Z = Zmin()

            Return c() * (Z / 10.0) ^ -b()

        End Function

        '--------------------
        'Eqn 7.7, z=h.
        '--------------------
        Private Function Iv_top() As Double

            Return Iv(h())

        End Function


        '----------------
        'Eqn 7.15
        '----------------
        '+++
        'OK 3-19-19  v13.6
        '+++
        Private Function g() As Double
            ' Peak factor is sqrt(2 ln vT) + 0.577/sqrt(2 ln vT). At the floor vT = 48, sqrt(2 ln
            ' 48) ≈ 2.782, so g ≈ 2.782 + 0.207 ≈ 2.99.
            Return Math.Sqrt(2.0 * Math.Log(vT())) + 0.577 / Math.Sqrt(2.0 * Math.Log(vT()))
        End Function

        '-------------
        'Eqn 7.14
        '-------------
        '+++
        'OK 3-19-19  v13.6
        '+++
        Private Function Gust() As Double

            Dim _G As Double
            ' Gust factor G = 1 + 2*g*Iv(Zs)*sqrt(B^2 + R^2). The gust load scales with G - 1, so
            ' G = 1, for instance when c is 0, gives no gust load.
            _G = 1.0 + 2.0 * g() * Iv(Zs()) * Math.Sqrt(BB() + RR())

            Return _G
        End Function

        '-------------
        'Eqn 7.12 
        '-------------
        '+++
        'OK 3-19-19  v13.6
        '+++
        Private Function Ka() As Double

            ' End-effect factor depends on the slenderness h/d in three ranges. From 1 to 6 it is
            ' 0.6 + 0.129 log10; above 6 up to 20 it is 0.7 + 0.574(log10 - 0.778); outside both
            ' it is 1.0. Ratios 1, 6 and 10 give 0.6, about 0.700 and about 0.827, and the two
            ' formulas nearly meet at 6 because log10(6) ≈ 0.778.
            Dim ldh As Double = h() / Davg()


            If ldh >= 1 And ldh <= 6 Then
                Return 0.6 + 0.129 * Math.Log10(ldh)
            ElseIf ldh > 6 And ldh <= 20 Then
                Return 0.7 + 0.574 * (Math.Log10(ldh) - 0.778)
            Else
                Return 1.0
            End If

        End Function

        '---------------
        'Eqn 7.11
        '---------------
        '+++
        'OK 3-19-19  v13.6
        '+++
        Private Function Re(ByVal z As Double, ByVal d As Double) As Double
            ' Reynolds number is 6.9e4*V(z)*d, so V = 20 and d = 3 give 4.14e6, which puts Cdo on
            ' its 0.7 branch.
            Return 6.9 * 10.0 ^ 4.0 * V(z) * d
        End Function
        Private Function Re_Str(ByVal z As Double, ByVal d As Double) As String
            ' Formats the Reynolds number in scientific notation with two decimals, e.g. 4.14E6,
            ' with leading spaces trimmed, for the report's string field.
            Return LTrim(Format(Re(z, d), "0.00E0"))
        End Function
        Private Function Cdo(ByVal z As Double, ByVal d As Double) As Double

            ' Base drag coefficient depends on the Reynolds number: below 2.5e5 it is 1.2, above
            ' 3.5e5 it is 0.7, and in between it falls with log10(Re). Re = 3e5 gives 1.2 -
            ' 3.42*(5.477 - 5.4) ≈ 0.937. Re is recomputed for each comparison.
            If Re(z, d) < 250000.0 Then
                Return 1.2
            ElseIf Re(z, d) > 350000.0 Then
                Return 0.7
            Else
                Return 1.2 - 3.42 * (Math.Log10(Re(z, d)) - 5.4)
            End If

        End Function


        '---------------
        'Eqn 7.9
        'Note Cd is a function of Z & d.
        '---------------
        '+++
        'OK 3-19-19  v13.6
        '+++
        Public Function Cd(ByVal z As Double, ByVal d As Double) As Double
            ' Drag coefficient is the interference factor, fixed at 1, times the end-effect factor
            ' times the Reynolds-dependent Cdo. Only Cdo varies with z and d.
            Return Ki() * Ka() * Cdo(z, d)
        End Function

        '---------------
        'Eqn 7.13
        '---------------
        Private Function Ki() As Double

            Return 1.0

        End Function

        Private Function Integral_wmz() As Double
            'New Def.  This is the Integral [wm * z dz] between Zi and Zi+1.

            Dim _Sum As Double = 0.0
            ' Trapezoid sum over adjacent elevations: each step takes the mean of wm at its two
            ' ends, times the mean height, times item i minus item i+1. The sign therefore follows
            ' the order of Zelevs; for example, ends at 10 and 20 with wm of 100 and 200 give
            ' 150*15*(10 - 20) = -22500. Fewer than two elevations gives 0. Zelevs and EffWindArea
            ' must already be filled together, which Setup_Lists does.
            For i = 0 To Zelevs.Count - 2

                Dim Zbot As Double = Zelevs.Item(i)
                Dim Ztop As Double = Zelevs.Item(i + 1)
                Dim EffArea_Bot As Double = EffWindArea.Item(i)
                Dim EffArea_Top As Double = EffWindArea.Item(i + 1)

                Dim Area As Double = 0.5 * (wm(Zbot, EffArea_Bot) + wm(Ztop, EffArea_Top)) * _
                                        0.5 * (Zbot + Ztop) * (Zbot - Ztop)
                _Sum += Area

            Next

            Return _Sum


        End Function


        '---------------
        'Eqn 7.13
        '---------------
        '+++
        'OK 3-19-19  v13.6
        '+++
        Private Function wg(ByVal Z As Double) As Double

            ' Gust load at Z is 3*(G - 1)/h^2 times Z/h times the mean-load integral, so it grows
            ' linearly from zero at Z = 0. The integral is summed again over every element on each
            ' call.
            Return 3.0 * (Gust() - 1.0) / h() ^ 2 * (Z / h()) * Integral_wmz()

        End Function

        '---------------
        'Eqn 7.6
        '---------------
        '+++
        'OK 3-19-19  v13.6
        '+++
        Private Function wm(ByVal Z As Double, ByVal EffArea As Double) As Double

            'This eqn is all Metric, wind speed in m/s and density in kgs/m^3.
            If Z <= Zmin() Then Z = Zmin()
            Dim _AirFromDensity As Double = AirDens()
            Dim _Vz As Double = V(Z)

            ' Mean load per unit height is 0.5*rho*V(Z)^2*EffArea, with Z floored at Zmin. EffArea
            ' is the element's wind area per unit length.
            Return 0.5 * AirDens() * V(Z) ^ 2 * (EffArea)

        End Function
        Private Function wm5(ByVal Z As Double, ByVal EffArea As Double) As Double

            'This eqn is all Metric, wind speed in m/s and density in kgs/m^3.
            If Z <= Zmin() Then Z = Zmin()


            ' Load case 5 version of wm, with the speed raised by 1.4. For the same Z and area it
            ' is 1.4^2 = 1.96 times wm.
            Return 0.5 * AirDens() * (1.4 * V(Z)) ^ 2 * EffArea

        End Function

        '---------------
        'Eqn 7.5
        '---------------
        '+++
        'OK 3-19-19  v13.6
        '+++
        Private Function w(ByVal Z As Double, ByVal EffArea As Double) As Double

            Dim _w As Double
            ' Design load per unit height is the mean part plus the gust part. Wind_Pressures
            ' calls this three times per element: for W_List, for W_English_List and for the
            ' pressure.
            _w = wm(Z, EffArea) + wg(Z)

            Return _w

        End Function

        '--------------
        'Eqn 7.13
        'Load Case 5 (Thermal Plus Wind)
        '--------------
        Public Function wg5(ByVal Z As Double) As Double

            ' Same as wg but integrates wm5, so the case 5 gust part also carries the 1.96 factor
            ' on speed squared. The gust factor G itself is the same for both cases.
            Return 3.0 * (Gust() - 1.0) / h() ^ 2 * (Z / h()) * Integral_wmz5()

        End Function
        '--------------
        'Eqn 7.13
        'Load Case 5 (Thermal Plus Wind)
        '--------------
        Public Function Integral_wmz5() As Double
            'New Def.  This is the Integral [wm * z dz] between Zi and Zi+1.

            Dim _Sum As Double = 0.0
            ' Same trapezoid sum as Integral_wmz, with wm5 in place of wm. It relies on the same
            ' Zelevs and EffWindArea lists being filled.
            For i = 0 To Zelevs.Count - 2

                Dim Zbot As Double = Zelevs.Item(i)
                Dim Ztop As Double = Zelevs.Item(i + 1)
                Dim EffArea_Bot As Double = EffWindArea.Item(i)
                Dim EffArea_Top As Double = EffWindArea.Item(i + 1)

                Dim Area As Double = 0.5 * (wm5(Zbot, EffArea_Bot) + wm5(Ztop, EffArea_Top)) * _
                                        0.5 * (Zbot + Ztop) * (Zbot - Ztop)
                _Sum += Area

            Next

            Return _Sum


        End Function


        Private Function Bs() As Double

            ' The damping criteria look up the structural damping ratio by the number of the
            ' lowest-frequency mode. Together with Ba it forms the total damping that divides R^2.
            Return DampCriteria.Calc_Bs(DynMode.ModeNum, Nothing, "ENGLISH")

        End Function

        Public Sub Setup_Lists()
            'This is a sub that can be called before Wind_Pressures or 
            'just used after Wind_Pressures was called.

            Dim _RisElems As MecaLibrary.Riser_Elements.clsRisElem_Collection = FEA.RisElems


            'Clear the lists. 
            Me.Zelevs.Clear()
            Me.Zelevs_ft.Clear()
            Me.h_list.Clear()
            Me.EffWindArea.Clear()

            ' Every list is appended to later, so clearing first stops a repeated call from
            ' doubling the entries.
            Me.Z1_List.Clear()
            Me.Kz_List.Clear()
            Me.Vz_List.Clear()
            Me.wm_List.Clear()
            Me.wg_List.Clear()
            Me.TotLoad_List.Clear()

            Me.wm5_list.Clear()
            Me.wg5_list.Clear()

            Me.W_List.Clear()
            Me.W_English_List.Clear()
            Me.WindPress.Clear()
            Me.Wload5_List.Clear()
            Me.WindLoads.Clear()

            'Setup the Zlevs to evaluate wind.
            For i = 0 To _RisElems.Count - 1

                'Using Risers.  Forms.
                'Top_Elev based on section i + Base_Distance.
                Dim _Risser As MecaLibrary.Riser_Elements.clsRisElem = _RisElems.Item(i)
                ' Element height is the element's elevation minus the elevation ElBot returns for
                ' it, both multiplied by the literal 0.304801. Zelevs uses the unit-class factor
                ' instead.
                Dim Zabove As Double = _Risser.Elev * 0.304801
                Dim Zbelow As Double = _RisElems.ElBot(_Risser) * 0.304801
                Dim h As Double = Zabove - Zbelow

                ' h_list, Zelevs, Zelevs_ft and EffWindArea each gain one entry per riser element,
                ' so index i in all of them refers to element i.
                Me.h_list.Add(h)
                Me.Zelevs.Add(_Risser.Elev * MecaLibrary.MecaUnits.Unit_Elev.Metric_Per_English)
                Me.Zelevs_ft.Add(_Risser.Elev)

                Dim _EffWindArea As Double = _Risser.WindAreas.Total
                ' The wind area total is converted with Unit_Len_Big.Metric_Per_English before it
                ' is stored. wm, the pressure division and the member force all read this
                ' converted value.
                Me.EffWindArea.Add(_Risser.WindAreas.Total * MecaLibrary.MecaUnits.Unit_Len_Big.Metric_Per_English)

            Next


        End Sub


        Public Sub Wind_Pressures()

            ' Rebuilding the input lists first clears every result list too. Each list below is
            ' then filled with one entry per element, in element order.
            Setup_Lists()

            For i = 0 To Me.Zelevs.Count - 1

                Dim Zelev_m As Double = CDbl(Me.Zelevs.Item(i))
                Dim EffArea As Double = CDbl(Me.EffWindArea.Item(i))

                ' z1 for the table is the metric element elevation plus Base_Dist times the same
                ' 0.304801 literal used in Setup_Lists.
                Me.Z1_List.Add(Zelev_m + RefElevs.Base_Dist * 0.304801)
                Me.Kz_List.Add(K(Zelev_m))
                Me.Vz_List.Add(V(Zelev_m))
                Me.wm_List.Add(wm(Zelev_m, EffArea))
                Me.wg_List.Add(wg(Zelev_m))

                'Wind Load for Load 5.
                Dim wm5_db As Double = wm5(Zelev_m, EffArea)
                ' Case 5 mean and gust parts are kept in their own lists. Only the mean part later
                ' feeds Wload5_List.
                Dim wg5_db As Double = wg5(Zelev_m)
                Dim W5 As Double = wm5_db + wg5_db
                Me.wm5_list.Add(wm5_db)
                Me.wg5_list.Add(wg5_db)

                Me.W_List.Add(w(Zelev_m, EffArea))
                ' W_English_List holds the same design load, scaled by a fixed literal rather than
                ' a unit class.
                Me.W_English_List.Add(w(Zelev_m, EffArea) * 0.06852459690405871)

                'Note, must obtain LOAD per m2 instead of per m.
                'Applying the wind load can be difficult.
                'Apply a load that is an average to the different sized elems
                'in a element.
                If EffArea > 0.0 Then

                    'W is a unit load per length; dividing by the wind area
                    'gives the equivalent pressure.

                    Dim _W As Double = 0.0
                    ' Pressure is the design load divided by the element's wind area, scaled by a
                    ' fixed literal; the EffArea > 0 test prevents division by zero. Elements with
                    ' no wind area get a pressure of 0 and no member load or TotLoad entry.
                    _W = (w(Zelev_m, EffArea) / EffArea) * 0.020885547201336674

                    Me.WindPress.Add(_W)
                    Me.Wload5_List.Add(wm5_db / (EffArea) * 0.020885547201336674)

                    ' The force given to the member is the pressure times the wind area converted
                    ' back with English_Per_Metric.
                    Dim Total_Force As Double = _W * (EffWindArea.Item(i) * MecaLibrary.MecaUnits.Unit_Len_Big.English_Per_Metric)

                    ' FEA member i is treated as the member for riser element i, so the two
                    ' collections must match in order and count.
                    Dim Memb_Num As Integer = Me.FEA.Members(i).Num
                    ' WindPress must already hold entry i, added just above, because
                    ' Wload_Units_List rebuilds the whole converted list from it on every call.
                    ' This force is pressure times area times element height times 1000.
                    Dim _Force As Double = Me.Wload_Units_List("METRIC").Item(i) * Me.EffWindArea.Item(i) * Me.h_list.Item(i) * (1000)
                    Me.TotLoad_List.Add(_Force)
                    Me.WindLoads.AddMembUni_lb_per_ft("Wind Load Uniform", Memb_Num, Total_Force, "Wind")


                Else
                    Me.WindPress.Add(0)
                    Me.Wload5_List.Add(0)
                End If

            Next

            ' The sum of all element forces is appended as a final entry. TotLoad_List therefore
            ' ends one longer than the number of elements with wind area, and the table's Force
            ' columns are built from the list including this total.
            Me.TotLoad_List.Add(MecaLibrary.MecaFunctions.Arraylist_Summation(TotLoad_List))

        End Sub

        Public Function Calc_Wind_Press(ByVal _FEA As MecaLibrary.Meca_RisFEA.clsRisFEA,
                                        ByVal _RefElevs As MecaLibrary.Meca_RefElevs.clsRefElevs,
                                        ByVal _DampCriteria As Damp_Criteria_Module.clsDamp_Criteria,
                                        ByVal Units As String,
                                        ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection) As MecaLibrary.MecaOutput.clsOutput_Collection


            Dim OP As New MecaLibrary.MecaOutput.clsOutput_Collection

            Try

                ' These three objects must be set before any factor is evaluated, since h, f1,
                ' AirDens, K and Bs all read them.
                Me.FEA = _FEA
                Me.RefElevs = _RefElevs
                Me.DampCriteria = _DampCriteria

                Dim h_base As Single
                Dim h_top As Single
                With FEA.RisElems
                    Dim tot_ht As Double = .StackHt()
                    'Uses the base elev distance.
                    h_base = CSng((tot_ht + RefElevs.Base_Dist) * MecaLibrary.MecaUnits.Unit_Elev.Metric_Per_English)
                    h_top = CSng(tot_ht * MecaLibrary.MecaUnits.Unit_Elev.Metric_Per_English)
                End With

                Dim Davg As Double = Me.Davg()
                Dim d As Double = Davg
                Dim t As Double = Tavg() * MecaLibrary.MecaUnits.Unit_Len.Metric_Per_English

                ' All list results are computed here, before the table below reads Z1_List,
                ' Kz_List and the other lists.
                Wind_Pressures()

                Dim _HorizAlign As HorizontalAlignment = HorizontalAlignment.Left
                With OP
                    .AddBlank()
                    .AddHdr("Wind Pressures per CICIND 2010",
                        " CICIND 2010 Wind Loadings",
                        "Pressures calculated based upon lowest natural frequency",
                        "NEUTRAL", HorizontalAlignment.Center, Nothing, 12.0, FontStyle.Bold)
                    .AddBlank()

                    .Add("Vb", "Basic Wind Speed, 10 min mean wind speed @ 10 m above grade", Vb, "METRIC", MecaLibrary.MecaUnits.Unit_Velocity, Nothing)
                    .Add("h", "Height from Grade to Top of Chimney", h_base, "METRIC", MecaLibrary.MecaUnits.Unit_Len_Big, Nothing)
                    .Add("d", "Average Diameter", Davg, "METRIC", MecaLibrary.MecaUnits.Unit_Len_Big, Nothing)
                    .Add("t", "Average Thickness", t, "METRIC", MecaLibrary.MecaUnits.Unit_Len, Nothing)
                    .Add("f1", "Minimum Natural Frequency", f1(), "ENGLISH", MecaLibrary.MecaUnits.Unit_Hz, Nothing)
                    .AddBlank()
                    ' Each reported value calls its function again, re-running the mode lookup and
                    ' the factor chain rather than reading the values Wind_Pressures used. They
                    ' match as long as no input changes in between.
                    .Add("Vtop", "Velocity at top of Chimney/Stack", Vtop(), "METRIC", MecaLibrary.MecaUnits.Unit_Velocity, Nothing)
                    Dim _DynMode = DynMode()
                    .Add("Bs", "Structural Damping Ratio (Table 7.5)", Bs(), "ENGLISH", MecaLibrary.MecaUnits.Unit_None4, Nothing)
                    .Add("Ba", "Aerodynamic Damping Ratio: 2.7e-6*Vtop/(f1*t)  (Eqn 7.51)", Ba(), "ENGLISH", MecaLibrary.MecaUnits.Unit_None4, Nothing)
                    .Add("B", "Total Along Wind Damping Ratio (Ba + Bs)", Damping(), "ENGLISH", MecaLibrary.MecaUnits.Unit_None4, Nothing)
                    .AddBlank()

                    .Add("zb", "Stack Base Elev above Grade (for Kz adjustment)", RefElevs.Base_Dist, "ENGLISH", MecaLibrary.MecaUnits.Unit_Len_Big, Nothing)
                    .Add("ze", "Stack Enclosed below this Elev (no wind <= He)", RefElevs.Encl_Elev, "ENGLISH", MecaLibrary.MecaUnits.Unit_Len_Big, Nothing)
                    .Add("Kt", "Topographical Factor", Kt, "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .AddBlank()

                    .Add("Cat", "Terrain Category (Table 7.1)", Category, "METRIC", MecaLibrary.MecaUnits.Unit_String, Nothing)
                    .Add("a", "Terrain Category Factor (Table 7.2)", a(), "METRIC", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .Add("b", "Terrain Category Factor (Table 7.2)", b(), "METRIC", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .Add("c", "Terrain Category Factor (Table 7.2)", c(), "METRIC", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .Add("Beta", "Terrain Category Factor (Table 7.4)", Beta(), "METRIC", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .Add("Zo", "Terrain Cateogry Value (Table 7.1)", Zo(), "METRIC", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .Add("Zmin", "Height below which the wind speed is the same (Table 7.1)", Zmin(), "METRIC", MecaLibrary.MecaUnits.Unit_Elev2, Nothing)
                    .AddBlank()

                    .Add("Zs", "0.6 * h (Para 7.2.3.3.2)", Zs(), "METRIC", MecaLibrary.MecaUnits.Unit_Elev2, Nothing)
                    .Add("L(Zs)", "300*(Z/300)^Beta  if Z<Zmin then Z=Zmin (Eqn 7.21)", L(Zs()), "METRIC", MecaLibrary.MecaUnits.Unit_Elev2, Nothing)
                    .Add("fL", "f1 * L(Zs) / V(Zs)    {Eqn 7.20}", Fl(), "ENGLISH", MecaLibrary.MecaUnits.Unit_Hz, Nothing)
                    .Add("Nd", "4.6*fL*d / L(Zs)  (Eqn 7.23)", Nd(), "METRIC", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .Add("Nh", "4.6*fl*h / L(Zs)  (Eqn 7.23)", Nh(), "METRIC", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .Add("Rd", "1/Nd - (1/(2*Nd))*(1-exp(-2*Nd))  (Eqn 7.22)", Rd(), "METRIC", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .Add("Rh", "1/Nh - (1/(2*Nh))*(1-exp(-2*Nh))  (Eqn 7.22)", Rh(), "METRIC", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .Add("Sl", "Power Spectral Density: 6.8*fl/(1+10.2*fl)^(5/3) (Eqn 7.19)", Sl(), "METRIC", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .Add("B^2", "Background Factor 1/(1+0.9*(b+h / L(Zs))^0.63)   (Eqn 7.17)", BB(), "METRIC", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .Add("R^2", "Resonance Response Factor:  (PI/(4*B))*Sl*Rh*Rd (Eqn 7.18)", RR(), "METRIC", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .Add("pa", "Air Density", AirDens(), "METRIC", MecaLibrary.MecaUnits.Unit_Density_Small, Nothing)
                    .Add("vT", "600*f1 * (R^2 / (B^2 + R^2))^0.5  & vT >= 48 (Eqn 7.16)", vT(), "METRIC", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .Add("g", "Peak Factor (Eqn 7.15)", g(), "METRIC", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .Add("G", "Gust Factor (Eqn 7.14)", Gust(), "METRIC", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .AddBlank()

                    .Add("Ki", "Interference Factor (Taken as 1 per Para 7.2.6)", Ki(), "METRIC", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .Add("Ka", "End Effect Factor (Eqn 7.12)", Ka(), "METRIC", MecaLibrary.MecaUnits.Unit_None3, Nothing)
                    .Add("Re", "Reynolds Number:  6.9*10^4 * Vtop * d  (Eqn 7.11)", Re_Str(h_base, Me.Davg()), "METRIC", MecaLibrary.MecaUnits.Unit_String, Nothing)
                    .AddBlank()


                    '-------------
                    'Table Reordered data 
                    '-------------
                    Dim Table As New MecaLibrary.MecaTables.clsTableData
                    With Table
                        With .Cols
                            Const Align As HorizontalAlignment = HorizontalAlignment.Right
                            Const AlignHdr As HorizontalAlignment = HorizontalAlignment.Center

                            ' Columns appear in the order they are added. z1 and Force each appear
                            ' twice, once per output unit system, and each pair shares a list.
                            .AddCol("z1", "", MecaLibrary.MecaUnits.Unit_Len_Big, Align, AlignHdr, Z1_List, "METRIC", "METRIC")
                            .AddCol("z1", "", MecaLibrary.MecaUnits.Unit_Len_Big, Align, AlignHdr, Z1_List, "METRIC", "ENGLISH")
                            .AddCol("K(z1)", "", MecaLibrary.MecaUnits.Unit_None3, Align, AlignHdr, Kz_List, "METRIC", "METRIC")
                            .AddCol("V(z1)", "", MecaLibrary.MecaUnits.Unit_Velocity, Align, AlignHdr, Vz_List, "METRIC", "METRIC")
                            .AddCol("Aw", "", MecaLibrary.MecaUnits.Unit_WindArea, Align, AlignHdr, EffWindArea, "METRIC", "METRIC")
                            .AddCol("Wm", "", MecaLibrary.MecaUnits.Unit_UniForce_lb_ft, Align, AlignHdr, wm_List, "METRIC", "METRIC")
                            .AddCol("Wg", "", MecaLibrary.MecaUnits.Unit_UniForce_lb_ft, Align, AlignHdr, wg_List, "METRIC", "METRIC")
                            .AddCol("W", "", MecaLibrary.MecaUnits.Unit_UniForce_lb_ft, Align, AlignHdr, W_List, "METRIC", "METRIC")
                            .AddCol("Pe", "", MecaLibrary.MecaUnits.Unit_WindPress, Align, AlignHdr, Wload_Units_List("METRIC"), "METRIC", "METRIC")
                            .AddCol("Force", "", MecaLibrary.MecaUnits.Unit_Force, Align, AlignHdr, TotLoad_List, "METRIC", "ENGLISH")
                            .AddCol("Force", "", MecaLibrary.MecaUnits.Unit_Force, Align, AlignHdr, TotLoad_List, "METRIC", "METRIC")
                        End With

                        .SetAll("   Wind Loading Summary", "Wind Loading Summary", "",
                                 4, 80, MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal,
                                 True, True, True, True, False, HorizontalAlignment.Center, False)
                        .AddNote("z1    = Elevation above grade: z + zb")
                        .AddNote("K(z1) = Height Factor:  a*(z1/10)^b  &  if z1<zmin then z1 = zmin  (Eqn 7.2)")
                        .AddNote("V(z1) = 10 Min mean design wind speed @ elev z1:  K(z1)*Kt*Vb")
                        .AddNote("Aw    = Total effective wind area, refer to 'Wind Area Summary' for details")
                        .AddNote("            Area includes shape factors.  Units are Area per unit length.")
                        .AddNote("Wm    = 10 Min mean wind load per unit height: 0.5* pa * V(Z1)^2 * Aw (Eqn 7.6)")
                        .AddNote("Wg    = Wind Gust: (3*(G-1)/h)*(z/h)*{Integral of [wm*z dz] from 0 to h} (Eqn 7.13)")
                        .AddNote("W     = Design wind load per unit height: Wm + Wg   (Eqn 7.5)")
                        .AddNote("Pe    = Equiv Press (Used elsewhere in analysis):  W / Aw")

                    End With

                    .AddTable(Table, Nothing)

                    .AddBlank()


                    ' The collection is returned from inside the With block once the table is
                    ' added. An exception from any step is rethrown to the caller.
                    Return OP

                End With

            Catch ex As Exception
                Throw ex
            End Try


        End Function

        Private Function Damping() As Double

            ' Total damping B = Bs + Ba. It divides R^2, so it must be nonzero.
            Return Bs() + Ba()

        End Function


        Private Function Vtop() As Double
            Return V(h())
        End Function

        '------------------
        'Eqn 7.51
        '------------------
        Private Function Ba() As Double

            ' The thickness from Tavg is multiplied by Unit_Len.Metric_Per_English and divided by
            ' 1000 before it enters Ba = 2.7e-6*Vtop/(f1*t).
            Dim _ThicknessInches As Double = Tavg() * MecaLibrary.MecaUnits.Unit_Len.Metric_Per_English / 1000.0
            Dim _Hz As Double = f1()
            Dim _Vtop As Double = Vtop()

            Return 2.7 * 10 ^ -6 * _Vtop / (_Hz * _ThicknessInches)

        End Function

        Private Function Wload_Units_List(ByVal Units As String) As ArrayList
            Dim _list As New ArrayList
            Try

                ' Returns a new list on each call. "ENGLISH", in any letter case, copies WindPress
                ' as stored; any other string converts each entry by
                ' Unit_WindPress.Metric_Per_English.
                For i = 0 To Me.WindPress.Count - 1
                    If UCase(Units) = "ENGLISH" Then
                        _list.Add(Me.WindPress.Item(i))
                    Else
                        _list.Add(Me.WindPress.Item(i) * MecaLibrary.MecaUnits.Unit_WindPress.Metric_Per_English)
                    End If
                Next

                Return _list

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        Public Function Calc_Zcr(ByVal _DynMode As MecaLibrary.Meca_FEA.clsDynMode) As Double

            Dim Zcr As Double = 0.0

            Dim h As Double = Me.h

            Try
                ' Critical height is five-sixths of the stack height, e.g. h = 60 gives 50.
                Zcr = 10.0 / 12.0 * h
                Return Zcr
            Catch ex As Exception
                Throw ex
            End Try

        End Function


        Public Function Calc_Vb(ByVal V As Double) As Double
            ' Inverts V = K*Vb*Kt by dividing a given speed by K at the critical height and by Kt.
            ' V = 30 with K = 1.2 and Kt = 1 returns 25. FEA and RefElevs must already be set.
            Return V / (K(Calc_Zcr(DynMode)) * Kt)
        End Function

        Friend Function Clone() As clsWind_CICIND10

            ' Copies only the basic speed, Kt and the category; the model, reference elevations,
            ' damping criteria and lists are not copied. Calc_Wind_Press must therefore run on the
            ' copy before any factor is used.
            Dim obj As New clsWind_CICIND10
            With obj
                .Vb = Vb
                .Kt = Kt
                .Category = Category
            End With

            Return obj

        End Function

    End Class

End Module
