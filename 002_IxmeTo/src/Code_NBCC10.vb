' Computes NBCC 2010 wind and seismic loads for a stack held in a riser finite-element model, and
' supplies the standard NBCC load combinations. The wind and seismic classes share one cycle:
' UserInput_Setup builds an input grid from the current fields, UserInput_GetFromForm reads the
' edited grid back, FileIO saves or restores the fields, and the calculation method takes the FEA
' model, writes a report into an output collection and fills a load collection. Both calculation
' methods pair riser elements and members by the same index, so the model must keep those two
' lists in matching order. The stress class has no inputs and only adds factored combinations to a
' collection it is given.
Imports MecaLibrary.DataGridViewNumericTextBoxColumn
Imports MecaLibrary.MecaProject
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaFunctions

Public Module Code_NBCC10


   ''' <summary>
   ''' Holds the wind inputs q, Importance, Exposure and the flexibility override. After
   ''' Calc_Wind_Press it also keeps the model that was used, the pressure for each element in
   ''' WindPress and one distributed member load for each element in WindLoads.
   ''' </summary>
   Public Class clsWind_NBCC10
      Dim _CodeName As String
      Dim _CodeDesc As String
      ''' <summary>
      ''' Reference velocity pressure, treated as kPa in metric units: V() inverts q = 0.00065 V²,
      ''' so 0.5 gives about 27.7 m/s.
      ''' </summary>
      Dim _q As Double
      Dim _Importance As Double
      ''' <summary>
      ''' Terrain letter. Calc_Ce accepts A, B or C and treats anything else as A, while Calc_K
      ''' gives 0 for anything else.
      ''' </summary>
      Dim _Exposure As String
      ''' <summary>
      ''' When True, Calc_Wind_Press replaces the default H/w and frequency test for dynamic
      ''' behaviour with a frequency band and 60 m height test.
      ''' </summary>
      Dim _Override_Flex_Criteria As Boolean
      ''' <summary>
      ''' Passed as the value of the BUTTON row that UserInput_Setup adds.
      ''' </summary>
      Dim _Help As String = "Help"
      Dim _Ok As String = "Ok"
      ''' <summary>
      ''' Calc_Wind_Press replaces this with the model passed to it. Calc_w and Calc_Shape_Fac read
      ''' whatever model is stored here, so they depend on that call, or on an assignment to FEA,
      ''' having happened first.
      ''' </summary>
      Dim _FEA As New MecaLibrary.Meca_RisFEA.clsRisFEA
      Dim _WindLoads As New MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
      ''' <summary>
      ''' After Calc_Wind_Press, holds one entry per riser element: the pressure qi scaled by
      ''' Unit_WindPress.English_Per_Metric.
      ''' </summary>
      Dim _WindPress As New Collections.ArrayList
      ''' <summary>
      ''' Used only to get aerodynamic damping Ba; Calc_Wind_Press reconfigures it on every run.
      ''' </summary>
      Dim _ASCE7 As New Wind_ASCE7.clsWind_ASCE705
      ''' <summary>
      ''' Stays Nothing until UserInput_Setup runs; UserInput_GetFromForm reads every value through
      ''' it.
      ''' </summary>
      Dim _UserInput As MecaLibrary.MecaInput.clsUserInputCollection

      Public Property ASCE7 As Wind_ASCE7.clsWind_ASCE705
         Get
            Return _ASCE7
         End Get
         Set(value As Wind_ASCE7.clsWind_ASCE705)
            _ASCE7 = value
         End Set
      End Property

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

      Public Property UserInput As MecaLibrary.MecaInput.clsUserInputCollection
         Get
            Return _UserInput
         End Get
         Set(value As MecaLibrary.MecaInput.clsUserInputCollection)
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

      Public Property FEA As MecaLibrary.Meca_RisFEA.clsRisFEA
         Get
            Return _FEA
         End Get
         Set(value As MecaLibrary.Meca_RisFEA.clsRisFEA)
            _FEA = value
         End Set
      End Property

      Public Property WindLoads As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
         Get
            Return _WindLoads
         End Get
         Set(value As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection)
            _WindLoads = value
         End Set
      End Property

      ''' <summary>
      ''' Rebuilt from V() on every read and converted to English velocity units, so it always
      ''' follows the current q and Exposure; Calc_Wind_Press uses it to derive V3.
      ''' </summary>
      Public ReadOnly Property Basis As MecaLibrary.Meca_WindConversion.clsWindConversion
         Get
            Dim CV As New MecaLibrary.Meca_WindConversion.clsWindConversion
            CV.SetAll("NBCC 2010", V() * MecaLibrary.MecaUnits.Unit_Velocity.English_Per_Metric, 3600, 50, True)
            Return CV
         End Get
      End Property

      Public Property WindPress As Collections.ArrayList
         Get
            Return _WindPress
         End Get
         Set(value As Collections.ArrayList)
            _WindPress = value
         End Set
      End Property

      ''' <summary>
      ''' The parameters have the same names as the backing fields and shadow them, so the
      ''' unqualified property names on the left are what update the stored values.
      ''' </summary>
      Sub SetAll(_q As Double, _Importance As Double, _Exposure As String, _Override_Flex_Criteria As Boolean)
         q = _q
         Importance = _Importance
         Exposure = _Exposure
         Override_Flex_Criteria = _Override_Flex_Criteria
      End Sub

      ''' <summary>
      ''' Calling Defaults here means a new object already has usable wind inputs before any file or
      ''' form fills it.
      ''' </summary>
      Sub New()
         Defaults()
      End Sub

      Sub Defaults()
         ' Importance 1.25 matches the post-disaster row of the importance help table built in
         ' UserInput_Setup.
         q = 0.5
         Importance = 1.25
         Exposure = "A"
         Override_Flex_Criteria = False
      End Sub

      Function UserInput_Setup(Units As String) As MecaLibrary.MecaInput.clsUserInputCollection
         Dim UsrInp As New MecaLibrary.MecaInput.clsUserInputCollection
         Try
            With UsrInp

               ' When q and Importance are both zero, the inputs are taken as never set and the
               ' defaults are restored before the grid is built; a single zero is kept as entered.
               If q = 0 And Importance = 0 Then Defaults()
               ' The first row is a TITLE row that shows CodeDesc above the inputs.
               .Add("", CodeDesc, "", "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, "TITLE", CodeDesc, "")

               ' q is always entered in METRIC units, whatever the Units argument is, and
               ' UserInput_GetFromForm reads the same key as METRIC; the two must stay matched.
               .Add("q", "Wind Pressure", q, "METRIC", MecaLibrary.MecaUnits.Unit_WindPress, "DOUBLE",
                    "Reference velocity pressure, based upon the probabilty of being exceeded in any one year of 1 in 50",
                    "", "", "METRIC")
               Dim HelpIw As String = MultiLine(
                  "Importance Factor for Wind Load per Table 4.1.7.1:",
                  "       Category                       Iw",
                  "       --------                      -----",
                  "         Low                          0.8",
                  "        Normal                        1.0",
                  "         High                         1.15",
                  "     Post-Disaster                    1.25")
               .Add("Iw", "Importance Factor", Importance, Units, MecaLibrary.MecaUnits.Unit_None3, "DOUBLE", HelpIw)
               ' This check writes back to the field, so an unknown letter becomes A both in the
               ' grid and in every later calculation.
               If Exposure <> "A" And Exposure <> "B" And Exposure <> "C" Then Exposure = "A"
               Dim vals As New Collections.ArrayList
               vals.Add("A")
               vals.Add("B")
               Dim strHelp As String = "A = Open Level, B = Suburban And Urban"
               ' The dropdown lists only the choices added to vals; the current Exposure is passed
               ' as its selected value.
               .AddDropDown("Exposure", "Ground Roughness", Exposure, vals, strHelp, "NONE")
               .AddCheckbox("Override", "Override Criteria that Struc Dynamic if H/W>4 **OR** NF<1 Hz",
                            Override_Flex_Criteria)
               .Add("NBCC_Flex_Help", "Additional Help on NBCC Flexible Structure Criteria.",
                    Help,
                    Units, MecaLibrary.MecaUnits.Unit_None3, "BUTTON", "Checking the button", "", "H")
            End With
            UserInput = UsrInp
            Return UsrInp
         Catch ex As Exception
            Throw ex
         End Try
      End Function

      ''' <summary>
      ''' Gives the wind speed at 10 m from q. It inverts q = 0.00065 V² and scales the result by
      ''' the square root of Ce at 10 m. With q = 0.5 and Exposure A, Ce = 1 and V ≈ 27.7; with
      ''' Exposure B, Ce(10) is held at its 0.5 floor, so V ≈ 19.6. Importance is not applied here.
      ''' </summary>
      Function V() As Double
         Dim Ce As Double = Calc_Ce(10, Exposure)
         Dim q2 As Double = (q / 0.00065) ^ 0.5
         Dim Vel As Double = q2 * Ce ^ 0.5
         Return Vel
      End Function

      ''' <summary>
      ''' UserInput_Setup must have run first, because every value is read through UserInput, and
      ''' each key here must match a row added there.
      ''' </summary>
      Sub UserInput_GetFromForm(dgv As DataGridView, Units As String)
         Try

            q = UserInput.GetValFromDGV("q", "METRIC", dgv)
            Importance = UserInput.GetValFromDGV("Iw", Units, dgv)
            Exposure = UserInput.GetValFromDGV("Exposure", Units, dgv)
            Override_Flex_Criteria = UserInput.GetValFromDGV("Override", Units, dgv)

         Catch ex As Exception
            Throw ex
         End Try
      End Sub

      ''' <summary>
      ''' A single routine serves both saving and loading. Each LineIO call pairs a file key with a
      ''' field and the value given last (0, "A" or False), so adding a stored input means adding
      ''' one line here with a new key.
      ''' </summary>
      Friend Sub FileIO(objSR As IO.StreamReader, objSW As IO.StreamWriter, readOrWrite As String)
         Try
            LineIO(objSR, objSW, readOrWrite, "WIND_NBCC10.Q", q, 0)
            LineIO(objSR, objSW, readOrWrite, "WIND_NBCC10.IMPORTANCE", Importance, 0)
            LineIO(objSR, objSW, readOrWrite, "WIND_NBCC10.EXPOSURE", Exposure, "A")
            LineIO(objSR, objSW, readOrWrite, "WIND_NBCC10.OVERRIDE_FLEX_CRITERIA", Override_Flex_Criteria, False)
         Catch ex As Exception
            Throw ex
         End Try
      End Sub

      ''' <summary>
      ''' Gives the exposure factor at height H in metres as a power law for each terrain, with a
      ''' floor. A uses (H/10)^0.28 with a minimum of 1, B uses 0.5(H/12.7)^0.5 with a minimum of
      ''' 0.5, and C uses 0.4(H/30)^0.72 with a minimum of 0.4. For example, H = 40 in A gives
      ''' 4^0.28 ≈ 1.47, and H = 50.8 in B gives exactly 1.0. The result is a Single.
      ''' </summary>
      Private Function Calc_Ce(H As Single, Exposure As String) As Single
         ' Exposure is passed ByVal, so falling back to A here affects only this call and leaves
         ' the field unchanged.
         If Exposure <> "A" And Exposure <> "B" And Exposure <> "C" Then Exposure = "A"
         Try
            Dim Ce As Single
            Select Case Exposure
               Case "A"
                  Ce = (H / 10) ^ 0.28
                  If Ce < 1 Then Ce = 1
               Case "B"
                  Ce = 0.5 * (H / 12.7) ^ 0.5
                  If Ce < 0.5 Then Ce = 0.5
               Case "C"
                  Ce = 0.4 * (H / 30) ^ 0.72
                  If Ce < 0.4 Then Ce = 0.4
            End Select
            Return Ce
         Catch ex As Exception
            Throw ex
         End Try
      End Function

      ''' <summary>
      ''' Computes the background turbulence factor B by trapezoidal integration. The integrand is
      ''' (4/3)·x/(1+x²)^(4/3), weighted by 1/(1+xH/457) and 1/(1+xW/122), and x runs from 0 to
      ''' 914/H. H and W are in metres, and H must be nonzero because the upper limit divides by it.
      ''' Neither ByRef argument is changed.
      ''' </summary>
      Private Function Calc_Turbulence(ByRef H As Double, ByRef W As Double) As Double
         Try
            Dim Xstep As Double
            Dim Xstart As Double
            Dim Xend As Double
            Dim d As Double
            Dim c As Double
            Dim Ctotal As Double
            Dim dX As Double
            Xstart = 0
            Xend = 914 / H
            Ctotal = 0
            c = 0
            ' Splits the range into 1000 equal slices; for example, H = 50 gives Xend = 18.28 and
            ' dX ≈ 0.0183.
            dX = (Xend - Xstart) / 1000
            For X As Double = Xstart To Xend - dX Step dX
               ' d is the integrand at the right edge of the slice; the next statement adds the
               ' left-edge value and multiplies by dX/2, giving the area of one trapezoid.
               d = ((4 / 3) * (1 / (1 + (X + dX) * H / 457)) * (1 / (1 + (X + dX) * W / 122)) * ((X + dX) / ((1 + (X + dX) ^ 2) ^ (4 / 3))))
               c = (dX / 2) * ((4 / 3) * (1 / (1 + X * H / 457)) * (1 / (1 + X * W / 122)) * (X / ((1 + X ^ 2) ^ (4 / 3))) + d)
               Ctotal = Ctotal + c
            Next
            Return Ctotal
         Catch ex As Exception
            Throw ex
         End Try
      End Function

      ''' <summary>
      ''' Gives the terrain roughness K: 0.08 for A, 0.1 for B and 0.14 for C. Any other Exposure
      ''' leaves K at 0, which makes COV zero and Cg equal to 1 for dynamic structures.
      ''' </summary>
      Private Function Calc_K(Optional ByRef Out As MecaLibrary.MecaOutput.clsOutput_Collection = Nothing) As Double
         Try
            Dim K As Double
            Select Case Exposure
               Case "A" : K = 0.08
               Case "B" : K = 0.1
               Case "C" : K = 0.14
            End Select
            ' The report line is written only when a collection is supplied, so the same routine
            ' also serves as a silent lookup.
            If Out IsNot Nothing Then
               Out.Add("K", "Surface Roughness Coefficient of Terrain", K, "NONE", MecaLibrary.MecaUnits.Unit_None3,
                       "NONE")
            End If
            Return K
         Catch ex As Exception
            Throw ex
         End Try
      End Function

      ''' <summary>
      ''' Gives the force coefficient Cf for a circular section at elevation Elev (metres) with
      ''' diameter OD_m. When OD_m·sqrt(Ce·q) is at most 0.167, Cf is 1.2. Otherwise Cf depends on
      ''' the ratio of stack height to diameter: 0.5 at or below 1, 0.7 at or above 25, and
      ''' interpolated between 0.5, 0.6 and 0.7 at ratios 1, 7 and 25.
      ''' </summary>
      Function Calc_Shape_Fac(Elev As Double, OD_m As Double,
                              Optional ByRef Output As MecaLibrary.MecaOutput.clsOutput_Collection = Nothing) As Double
         Try
            Dim Output2 As New MecaLibrary.MecaOutput.clsOutput_Collection
            Dim Ce As Double = Calc_Ce(Elev, Exposure)
            ' For example, OD_m = 0.3 with Ce = 1 and q = 0.5 gives 0.3 × 0.707 ≈ 0.21, which is
            ' above 0.167, so the ratio branch applies.
            Dim Param As Double = OD_m * (Ce * q) ^ 0.5

            If Output2 IsNot Nothing Then
               Output2.Add("Ce", "Exposure at Elevation " & MecaLibrary.MecaUnits.Unit_Elev2.SendStrToForm(Elev, "METRIC", True), Ce, "NONE", MecaLibrary.MecaUnits.Unit_None3, "NONE")
               Output2.Add("Param", "Parameter:  Date*(q*Ce)^0.5", Param, "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, "NONE")
            End If

            Dim Cf As Double

            If Param <= 0.167 Then
               Cf = 1.2
               If Output2 IsNot Nothing Then Output2.Add("Cf", "Shape factor for Param < 0.167 per Fig I-29", Cf, "NONE", MecaLibrary.MecaUnits.Unit_None3, "NONE")
            Else
               ' Uses the whole stack height from the stored FEA rather than Elev, so every
               ' elevation with the same diameter gets the same ratio.
               Dim StackHt_m As Double = FEA.RisElems.StackHt * 0.304801
               Dim LoD As Double = StackHt_m / OD_m
               If LoD >= 25 Then
                  Cf = 0.7
               ElseIf LoD <= 1 Then
                  Cf = 0.5
               ElseIf LoD > 1 And LoD <= 7 Then
                  Cf = MecaLibrary.MecaFunctions.InterpolateFunc(0.5, 0.6, 1, LoD, 7)
               Else
                  Cf = MecaLibrary.MecaFunctions.InterpolateFunc(0.6, 0.7, 7, LoD, 25)
               End If
               If Output2 IsNot Nothing Then Output2.Add("Cf", "Shape factor for Param > 0.167 per Fig I-25", Cf, "NONE", MecaLibrary.MecaUnits.Unit_None3, "NONE")
            End If
            Return Cf
         Catch ex As Exception
            Throw ex
         End Try
      End Function

      ''' <summary>
      ''' Gives the effective width W: the sum of each element's top elevation times its WindOD,
      ''' divided by the sum of element mid-heights, then scaled by the feet-to-metres factor. Each
      ''' element's lower end comes from RisElems.ElBot. An empty element list would give 0/0, which
      ''' is NaN in Double arithmetic; Calc_Wind_Press returns before calling this when there are no
      ''' elements.
      ''' </summary>
      Function Calc_w() As Double
         Dim w As Double
         Dim Harea As Double = 0
         Dim Havg As Double = 0
         For Each RisElem As MecaLibrary.Riser_Elements.clsRisElem In FEA.RisElems
            Dim Elev2 As Double = RisElem.Elev
            Dim ElevBot As Double = FEA.RisElems.ElBot(RisElem)
            Dim LengthAvg As Double = 0.5 * (Elev2 + ElevBot)
            Harea = Harea + RisElem.Elev * RisElem.WindOD
            Havg = Havg + LengthAvg
         Next
         w = Harea * 0.304801 / Havg
         w = w
         Return w
      End Function

      ''' <summary>
      ''' Main wind routine. It stores the model, clears earlier results and reports the inputs and
      ''' height. It then decides whether the structure is dynamic and derives the gust factor Cg
      ''' from the damping, turbulence, size reduction and gust energy terms. Finally it applies
      ''' Iw·q·Ce·Cg to each riser element, records a report table and adds one uniform member load
      ''' per element. DampCriteria supplies the structural damping for each mode number.
      ''' </summary>
      Function Calc_Wind_Press(_FEA As MecaLibrary.Meca_RisFEA.clsRisFEA, DampCriteria As Damp_Criteria_Module.clsDamp_Criteria, Lined As Boolean, Units As String, ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection, Optional Vortex As Boolean = False, Optional Vortex_DynMode As MecaLibrary.Meca_FEA.clsDynMode = Nothing) As MecaLibrary.MecaOutput.clsOutput_Collection
         Dim Output As New MecaLibrary.MecaOutput.clsOutput_Collection
         Try
            FEA = _FEA
            ' Clearing first keeps loads and pressures from earlier calls from piling onto the new
            ' ones.
            WindLoads.Clear()
            WindPress.Clear()
            Dim Hdr1 As String =
                   "Wind Loads per National Building Code of Canada 2010 "
            Dim Hdr2 As String = "Pressures calculated based upon lowest natural frequency"
            Output.AddHdr("Wind Pressures per NBCC 2010",
                          Hdr1, Hdr2, "NEUTRAL",
                          HorizontalAlignment.Center)
            Output.AddBlank()
            ' Builds the input grid on demand, so the echoed inputs are available even if the form
            ' was never opened.
            If UserInput Is Nothing Then UserInput_Setup(Units)
            Output.Add(UserInput.Output(Units))
            Output.AddBlank()
            ' H runs from the base reference to the stack top in metres, with Base_Dist added to
            ' the stack height. Ce at the top, the turbulence term and the size reduction term all
            ' use this H.
            Dim H As Double = (FEA.RisElems.StackHt + FEA.RefElevs.Base_Dist) * 0.304801
            Output.Add("H", "Overall Height of the Structure", H, "METRIC", MecaLibrary.MecaUnits.Unit_Elev2, Units)
            ' With no riser elements the routine returns Nothing rather than the partly built
            ' report, so callers must handle a missing result.
            If FEA.RisElems.Count = 0 Then Return Nothing
            Dim w As Double = Calc_w()
            Output.Add("W", "Effective Width of Structure (Ref Para 4.1.7.2.3)", w, "METRIC", MecaLibrary.MecaUnits.Unit_Len_Big, "METRIC")
            Dim HoW As Double = H / w
            Output.Add("H/W", "Aspect Ratio: H / W", HoW, "NONE", MecaLibrary.MecaUnits.Unit_None2, "NONE")
            ' Only the lowest-frequency mode is used; every dynamic term below comes from its
            ' frequency and its damping.
            Dim DynMode As MecaLibrary.Meca_FEA.clsDynMode = FEA.DynModes.MinFreqMode
            Dim no As Double = DynMode.Frequency

            Output.Add("No", "Natural Frequency of Structure for Mode # " & DynMode.ModeNum.ToString, no, "NONE", MecaLibrary.MecaUnits.Unit_Hz, "NONE")

            Dim Dyn As Boolean

            If Override_Flex_Criteria Then
               ' And binds tighter than Or in Visual Basic, so this condition is (0.25 ≤ no ≤ 1)
               ' Or (H > 60). For example, no = 2 Hz with H = 70 m counts as dynamic.
               If no <= 1 And no >= 0.25 Or H > 60 Then
                  Dyn = True
                  Dim StrOverride As String =
                         MultiLine("NBCC 2010 Commentaries (Part 4 of Section B) Figure I-1 indicates that if either H/w>4 **OR** NF < 1 Hz then " & vbCrLf &
                                   "                                                the structure is to follow the dynamic procedure.  Since stacks are normally always slender, nearly every stack would meet the " & vbCrLf &
                                   "                                                H/w > 4 criteria and would be required to follow the Dynamic Procedure.  The designer has elected to override this" & vbCrLf &
                                   "                                                criteria and so structures with H > 60 m AND 0.25 Hz <= no <= 1 Hz are considered to be flexible.")
                  Output.AddBlank()
                  Output.AddLine(StrOverride)
                  Output.AddBlank()
               Else
                  Dyn = False
               End If
               Output.Add("Dynamic", "Is H>60 m and 0.25 Hz <= no <= 1 Hz?", Boolean_To_String(Dyn), "NONE", MecaLibrary.MecaUnits.Unit_String, "NONE")
            Else

               ' Default rule: a structure is dynamic when it is slender or has a low frequency.
               ' For example, H = 50 m and w = 2 m give H/w = 25, which is dynamic whatever the
               ' frequency.
               If no <= 1 Or H / w > 4 Then
                  Dyn = True
               Else
                  Dyn = False
               End If
               Output.Add("Dynamic", "Structure is considered dynamic if No <= 1 Hz and H / w > 4", Boolean_To_String(Dyn), "NONE", MecaLibrary.MecaUnits.Unit_String, "NONE")
            End If

            ' Ce at the full height H sets Vh and scales COV.
            Dim Ce_H As Double = Calc_Ce(H, Exposure)

            Output.Add("CeH", "Exposure at the top of the stack: Fig I-17", Ce_H, "NONE", MecaLibrary.MecaUnits.Unit_None3, "NONE")

            ' 39.2 is about (1/0.00065)^0.5, the same constant that V() inverts, so Vref is the
            ' speed that matches Iw·q. For example, Iw = 1.25 and q = 0.5 give 39.2 × 0.79 ≈ 31.0
            ' m/s.
            Dim Vref As Double = 39.2 * (Importance * q) ^ 0.5
            ' With Ce_H = 1.47 (40 m, Exposure A), Vh ≈ 31.0 × 1.21 ≈ 37.6 m/s.
            Dim Vh As Double = Vref * (Ce_H) ^ 0.5
            ' V3 comes from Basis, so it rests on V() without Importance. Convert_Wind_Speed is
            ' called with arguments 3 and 50, and the result is in English units, as the report
            ' lines below declare.
            Dim V3 As Double = Basis.Convert_Wind_Speed(3, 50, "ENGLISH")

            Output.AddBlank()
            ' Each speed is listed twice with the same metric value, once for each display unit
            ' system given in the last argument.
            Output.Add("Vref", "Equivalent Wind Speed:  39.2 (Iw * q)^0.5  [14]", Vref, "METRIC", MecaLibrary.MecaUnits.Unit_Velocity, "METRIC")
            Output.Add("Vh", "Mean Hourly Wind Speed at Top of Stack: Vref*(Ceh)^0.5  [13]", Vh, "METRIC", MecaLibrary.MecaUnits.Unit_Velocity, "METRIC")
            Output.Add("V3", "Equivalent speed for 3 sec gust, 50 yr Recurrence", V3, "ENGLISH", MecaLibrary.MecaUnits.Unit_Velocity, "METRIC")
            Output.AddBlank()
            Output.Add("Vref", "Equivalent Wind Speed:  39.2 (Iw * q)^0.5 [14]", Vref, "METRIC", MecaLibrary.MecaUnits.Unit_Velocity, "ENGLISH")
            Output.Add("Vh", "Mean Hourly Wind Speed at Top of Stack: Vref*(Ceh)^0.5 [13]", Vh, "METRIC", MecaLibrary.MecaUnits.Unit_Velocity, "ENGLISH")
            Output.Add("V3", "Equivalent speed for 3 sec gust, 50 yr Recurrence", V3, "ENGLISH", MecaLibrary.MecaUnits.Unit_Velocity, "ENGLISH")
            Output.AddBlank()

            ' DampCriteria must hold a Bs entry for this mode number.
            Dim Bs As Double = DampCriteria.Bs(DynMode.ModeNum)
            Output.Add("Bs", "Structural Damping for Mode # " & DynMode.ModeNum.ToString, Bs, "NONE", MecaLibrary.MecaUnits.Unit_None4, "NONE")

            ' The helper is given V3 and fixed settings before Calc_Ba, so the aerodynamic damping
            ' uses this run's converted gust speed and not a value from an earlier run.
            ASCE7.SetAll(V3, "C", "II", True)
            Output.AddBlank()
            Output.AddLine("Calculate Aerodynamic Damping per ASCE 7-10:")
            Dim Ba As Double = ASCE7.Calc_Ba(FEA, DynMode, "NONE", Output)
            Output.AddBlank()
            ' Total damping feeds both vEff and COV; a larger Beta lowers the resonant share
            ' S·F/Beta.
            Dim Beta As Double = Bs + Ba
            Output.Add("Beta", "Total Damping:  Bs + Ba", Beta, "NONE", MecaLibrary.MecaUnits.Unit_None4, "NONE")
            Output.AddBlank()

            ' H and w are both in metres here; Calc_Turbulence leaves them unchanged despite
            ' ByRef.
            Dim B As Double = Calc_Turbulence(H, w)
            Output.Add("B", "Background Turbulence Factor (Fig I-18)", B, "NONE", MecaLibrary.MecaUnits.Unit_None3, "NONE")

            Dim K As Double = Calc_K(Output)
            ' Nlx and Nlz are Single, so S carries single precision. Vh must be nonzero. For
            ' example, no = 0.5 Hz, H = 50 m, Vh = 30 m/s and w = 2 m give Nlx ≈ 0.310, Nlz = 0.75
            ' and S ≈ 1.047 × 0.2325 ≈ 0.243.
            Dim Nlx As Single = 1 / (1 + (8 * no * H) / (3 * Vh))
            Dim Nlz As Single = 1 / (1 + (10 * no * w) / Vh)
            Dim S As Double = (Math.PI / 3) * Nlx * Nlz
            Output.Add("S", "Size reduction factor (Fig I-19)", S, "NONE", MecaLibrary.MecaUnits.Unit_None3, "NONE")

            Dim Xo As Double = 1220 * no / Vh
            Output.Add("xo", "Parameter from Fig I-20 to calculate F", Xo, "NONE", MecaLibrary.MecaUnits.Unit_None2, "NONE")

            ' With no = 0.5 and Vh = 30, Xo ≈ 20.3 and F ≈ 413/3090 ≈ 0.134.
            Dim F As Double = (Xo ^ 2) / (1 + (Xo ^ 2)) ^ (4 / 3)
            Output.Add("F", "Gust Energy Ratio (Fig I-20)", F, "NONE", MecaLibrary.MecaUnits.Unit_None3, "NONE")


            ' Effective frequency: it falls further below no as the background term Beta·B grows
            ' relative to S·F.
            Dim vEff As Double = no * ((S * F) / (S * F + Beta * B)) ^ 0.5
            Output.Add("v", "No * (s * F / (S * F + Beta * B))^0.5", vEff, "NONE", MecaLibrary.MecaUnits.Unit_None3, "NONE")

            ' Coefficient of variation of the load effect, using the exposure at the top of the
            ' stack.
            Dim COV As Double = ((K / Ce_H) * (B + (S * F) / Beta)) ^ 0.5
            Output.Add("COV", "((K / Ce) * (B + s * F / Beta))^0.5", COV, "NONE", MecaLibrary.MecaUnits.Unit_None3, "NONE")

            ' Requires vEff·3600 > 1 so that the logarithm is positive. For example, vEff = 0.3
            ' gives ln(1080) ≈ 6.98, so gp ≈ 3.74 + 0.154 ≈ 3.89.
            Dim gp As Double = (2 * Math.Log(vEff * 3600)) ^ 0.5 + 0.577 / (2 * Math.Log(vEff * 3600)) ^ 0.5
            Output.Add("gp", "Peak Factor of Loading Effect (Fig I-21)", gp, "NONE", MecaLibrary.MecaUnits.Unit_None3, "NONE")

            Dim Cg As Double
            ' Dynamic structures get 1 + gp·COV; for example, gp = 3.89 and COV = 0.25 give Cg ≈
            ' 1.97. Otherwise the fixed value 2 is used.
            If Dyn Then
               Cg = 1 + gp * COV
               Output.Add("Cg", "Dynamic Structure: 1 + gp * COV", Cg, "NONE", MecaLibrary.MecaUnits.Unit_None3, "NONE")
            Else
               Cg = 2
               Output.Add("Cg", "Not a Dynamic Structure: 2", Cg, "NONE", MecaLibrary.MecaUnits.Unit_None3, "NONE")
            End If

            Dim arElevs As New Collections.ArrayList
            Dim arCe As New Collections.ArrayList
            Dim arqi As New Collections.ArrayList
            Dim ararHt As New Collections.ArrayList
            Dim araWindOD As New Collections.ArrayList
            Dim araTotalArea As New Collections.ArrayList
            Dim arForce As New Collections.ArrayList

            ' Members(iRiser) is paired with RisElems(iRiser), so the member list must follow the
            ' element order and be at least as long.
            For iRiser As Integer = 0 To FEA.RisElems.Count - 1
               Dim RisElem As MecaLibrary.Riser_Elements.clsRisElem = FEA.RisElems(iRiser)
               Dim Elev_m As Double = RisElem.Elev
               Dim ElevBot_m As Double = FEA.RisElems.ElBot(RisElem)
               ' Element height from its top elevation down to the elevation given by ElBot,
               ' converted to metres.
               Dim HtElem_m As Double = (Elev_m - ElevBot_m) * 0.304801
               Dim WindArea_m As Double = RisElem.WindAreas.Total * 0.304801
               Dim TotalArea As Double = HtElem_m * WindArea_m
               ' Ce is taken at the element's top elevation plus Base_Dist, so the whole element
               ' uses the value at its upper end.
               Dim ElevOverall_m As Double = (Elev_m + FEA.RefElevs.Base_Dist) * 0.304801
               Dim Ce As Double = Calc_Ce(ElevOverall_m, Exposure)
               ' For example, Iw = 1.25, q = 0.5, Ce = 1.2 and Cg = 2 give qi = 1.5; with
               ' TotalArea = 3 the force is 1000 × 1.5 × 3 = 4500.
               Dim qi As Double = Importance * q * Ce * Cg
               ' The factor 1000 turns the kPa pressure times square-metre area into newtons.
               Dim Force As Double = 1000 * qi * TotalArea
               WindPress.Add(qi * MecaLibrary.MecaUnits.Unit_WindPress.English_Per_Metric)
               arElevs.Add(ElevOverall_m)
               arCe.Add(Ce)
               ararHt.Add(HtElem_m)
               araWindOD.Add(WindArea_m)
               araTotalArea.Add(TotalArea)
               arForce.Add(Force)
               arqi.Add(qi)
               ' Divides the force by element height and converts it with the
               ' newton-to-pound-force factor and the feet-per-metre factor. For example, 4500 N
               ' over 3 m is 1500 N/m, which is about 102.8 lb/ft.
               WindLoads.AddMembUni_lb_per_ft("Wind Load", FEA.Members(iRiser).Num, Force / HtElem_m * 0.22480851934364907 / 3.280829131138021, "Wind")
            Next

            ' Totals are appended only to the height, total area and force lists, so those columns
            ' end with a sum row; the elevation, width, Ce and pressure columns have one row
            ' fewer.
            ararHt.Add(MecaLibrary.MecaFunctions.Arraylist_Summation(ararHt))
            araTotalArea.Add(MecaLibrary.MecaFunctions.Arraylist_Summation(araTotalArea))
            arForce.Add(MecaLibrary.MecaFunctions.Arraylist_Summation(arForce))

            ' Paired columns show the same list in metric and English units.
            Dim Table As New MecaLibrary.MecaTables.clsTableData
            With Table
               .Cols.AddCol("Elev", "", MecaLibrary.MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, arElevs, "METRIC", "METRIC")
               .Cols.AddCol("Elev", "", MecaLibrary.MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, arElevs, "METRIC", "ENGLISH")
               .Cols.AddCol("Ht", "", MecaLibrary.MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ararHt, "METRIC", "METRIC")
               .Cols.AddCol("Area", "", MecaLibrary.MecaUnits.Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, araWindOD, "METRIC", "METRIC")
               .Cols.AddCol("Total", "Area", MecaLibrary.MecaUnits.Unit_Len_Big_2, HorizontalAlignment.Right, HorizontalAlignment.Center, araTotalArea, "METRIC", "METRIC")
               .Cols.AddCol("Ce", "", MecaLibrary.MecaUnits.Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, arCe, "METRIC", "METRIC")
               .Cols.AddCol("Press", "", MecaLibrary.MecaUnits.Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, arqi, "METRIC", "ENGLISH")
               .Cols.AddCol("Press", "", MecaLibrary.MecaUnits.Unit_WindPress, HorizontalAlignment.Right, HorizontalAlignment.Center, arqi, "METRIC", "METRIC")
               .Cols.AddCol("Force", "", MecaLibrary.MecaUnits.Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arForce, "METRIC", "ENGLISH")
               .Cols.AddCol("Force", "", MecaLibrary.MecaUnits.Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arForce, "METRIC", "METRIC")
               .SetAll("", "", "", 4, 85, MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal, True, True, False)
               .AddNote("Area       = Represents the effective width of each element incl shape factor")
               .AddNote("Total Area = Total wind area for each element:  Area * Ht")
               .AddNote("Ce         = Exposure factor based upon elevation per Fig I-17")
               .AddNote("Press      = Wind Pressure: q*Ce*Cg*Iw  (Shape factors incl in Wind Area) {Para 4.1.7.1}")
               .AddNote("Force      = Press * Total Area")

            End With
            Output.AddTable(Table)
            Output.AddBlank()



         Catch ex As Exception
            Throw ex
         End Try
         Return Output
      End Function

      ''' <summary>
      ''' Copies only the four code inputs. Name, description, input grid, model and results in the
      ''' copy come from the constructor's defaults and the field initialisers.
      ''' </summary>
      Friend Function Clone() As clsWind_NBCC10
         Dim Copy As New clsWind_NBCC10
         With Copy
            .q = q
            .Importance = Importance
            .Exposure = Exposure
            .Override_Flex_Criteria = Override_Flex_Criteria
         End With
         Return Copy
      End Function

   End Class

   Public Class clsVortex_NBCC10
   End Class

   ''' <summary>
   ''' Holds the seismic inputs: spectral accelerations at four periods, site class, importance
   ''' factor, Rd, Ro and the mass factors. Through Seismic it computes base shear with the
   ''' equivalent static force method and adds the resulting top-joint and member loads to
   ''' SeismicLoads.
   ''' </summary>
   Public Class clsEQ_NBCC10

      Dim _CodeName As String
      Dim _CodeDesc As String
      Dim _SA_02 As Double
      Dim _SA_05 As Double
      Dim _SA_10 As Double
      Dim _SA_20 As Double
      Dim _Category As String
      Dim _SiteClass As String
      Dim _IE As Double
      Dim _Rd As Double
      Dim _Ro As Double
      ''' <summary>
      ''' Seismic only adds to this collection; nothing in this class clears it.
      ''' </summary>
      Dim _SeismicLoads As New MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
      Dim _FEA As New MecaLibrary.Meca_RisFEA.clsRisFEA
      Dim _UserInput As MecaLibrary.MecaInput.clsUserInputCollection

      Property UserInput As MecaLibrary.MecaInput.clsUserInputCollection
         Get
            Return _UserInput
         End Get
         Set(value As MecaLibrary.MecaInput.clsUserInputCollection)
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

      Public Property SeismicLoads As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection
         Get
            Return _SeismicLoads
         End Get
         Set(value As MecaLibrary.MembJointLoads.clsMembJointLoad_Collection)
            _SeismicLoads = value
         End Set
      End Property

      Public Property FEA As MecaLibrary.Meca_RisFEA.clsRisFEA
         Get
            Return _FEA
         End Get
         Set(value As MecaLibrary.Meca_RisFEA.clsRisFEA)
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
      ''' Auto-implemented properties: they start at 0 on a new object because Defaults does not set
      ''' them, while FileIO passes 0.6 as their LineIO value.
      ''' </summary>
      Public Property Fac_Live As Double

      Public Property Fac_Oper As Double


      ''' <summary>
      ''' The parameters shadow the fields of the same name, so the Me-qualified properties on the
      ''' left are what store the values.
      ''' </summary>
      Sub SetAll(_SA_02 As Double, _SA_05 As Double, _SA_10 As Double, _SA_20 As Double,
                 _Category As String, _SiteClass As String, _IE As Double)
         Me.SA_02 = _SA_02
         Me.SA_05 = _SA_05
         Me.SA_10 = _SA_10
         Me.SA_20 = _SA_20
         Me.Category = _Category
         Me.SiteClass = _SiteClass
         Me.IE = _IE
      End Sub

      Sub New()
         Defaults()
      End Sub

      Sub Defaults()
         ' 1.3 matches the "If unknown" recommendation in the importance help text; all four
         ' spectral values start at zero.
         IE = 1.3
         SiteClass = "D"
         SA_02 = 0
         SA_05 = 0
         SA_10 = 0
         SA_20 = 0
         Rd = 1.0
         Ro = 1.0
      End Sub

      ''' <summary>
      ''' Copies every backing field, including the UserInput reference, so the original and the
      ''' copy point to the same input-grid object. FEA and SeismicLoads are not copied; the copy
      ''' keeps the new instances made by its own field initialisers.
      ''' </summary>
      Public Function Clone() As clsEQ_NBCC10
         Dim Copy As New clsEQ_NBCC10
         With Copy
            ._CodeName = _CodeName
            ._CodeDesc = _CodeDesc
            ._SA_02 = _SA_02
            ._SA_05 = _SA_05
            ._SA_10 = _SA_10
            ._SA_20 = _SA_20
            ._Category = _Category
            ._SiteClass = _SiteClass
            ._IE = _IE
            ._Rd = _Rd
            ._Ro = _Ro
            ._UserInput = _UserInput
            .Fac_Live = Val(Fac_Live)
            .Fac_Oper = Val(Fac_Oper)
         End With
         Return Copy
      End Function


      ''' <summary>
      ''' Builds the seismic grid from the current fields and stores it in UserInput. The TITLE row
      ''' shows CodeDesc, and the four spectral rows share one help text.
      ''' </summary>
      Function UserInput_Setup() As MecaLibrary.MecaInput.clsUserInputCollection
         Dim UsrInp As New MecaLibrary.MecaInput.clsUserInputCollection
         Try
            With UsrInp
               .Add("", CodeDesc, "", "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, "TITLE", CodeDesc, "")
               Dim HelpSA As String =
                      "Values for Spectral resopnse accelerations can be found in NBCC Table C-2 for various locations throughout Canada."
               .Add("Sa(0.2)", "Spectral Response Acceleration at 0.2 Sec Period", SA_02, "NONE",
                    MecaLibrary.MecaUnits.Unit_None3, "DOUBLE", HelpSA)
               .Add("Sa(0.5)", "Spectral Response Acceleration at 0.5 Sec Period", SA_05, "NONE",
                    MecaLibrary.MecaUnits.Unit_None3, "DOUBLE", HelpSA)
               .Add("Sa(1.0)", "Spectral Response Acceleration at 1.0 Sec Period", SA_10, "NONE",
                    MecaLibrary.MecaUnits.Unit_None3, "DOUBLE", HelpSA)
               .Add("Sa(2.0)", "Spectral Response Acceleration at 2.0 Sec Period", SA_20, "NONE",
                    MecaLibrary.MecaUnits.Unit_None3, "DOUBLE", HelpSA)
               Dim Help As String = MultiLine("Importance factors per Table 4.1.8.5:",
                                              "   ",
                                              "Importance Category",
                                              "-------------------",
                                              "Low            IE = 0.8",
                                              "Normal         IE = 1.0",
                                              "High           IE = 1.3",
                                              "Post_Disaster  IE = 1.5", "",
                                              "If unknown Recommend using 1.3")
               .Add("IE", "Importance Factor for Earthquake Loads and Effects", IE, "NONE",
                    MecaLibrary.MecaUnits.Unit_None3, "DOUBLE", Help)

               Dim HelpText As String = MultiLine(
                  "Site Classification for Seismic Site Response per Table 4.1.8.4.A:",
                  " ", "Site Class  ", "--------------------",
                  "A = Hard Rock",
                  "B = Rock",
                  "C = Very Dense Soil and Soft Rock",
                  "D = Stiff Soil",
                  "E = Soft Soil",
                  "F = Other Soils")
               Dim vals As New Collections.ArrayList
               vals.Add("A")
               vals.Add("B")
               vals.Add("C")
               vals.Add("D")
               vals.Add("E")
               vals.Add("F")
               ' The dropdown offers classes A to F; Calc_Fa and Calc_Fv give 0 for F, because F
               ' falls through to their final Else.
               .AddDropDown("SiteClass",
                            "Site Classification for Seismic Site Reponse {Table 4.1.8.4.A}",
                            SiteClass, vals, HelpText, "ENGLISH")

               Dim R As String = MultiLine(
                  "SFRS Ductility-Related Force Modification Factor Rd from Tabe 4.1.8.9:",
                  "Recommend using Rd = 1, 'Other Cold-Formed SFRS(s) not defined elsewhere")
               .Add("Rd", "SFRS Ductility-Related Force Mod Factor {Table 4.1.8.9}", Rd, "NONE", MecaLibrary.MecaUnits.Unit_None2, "DOUBLE", R)
               Dim R2 As String = MultiLine(
                  "SFRS Overstrength-Related Force Modification Factor Ro from Tabe 4.1.8.9:",
                  "Recommend using Ro = 1, 'Other Cold-Formed SFRS(s) not defined elsewhere")
               .Add("Ro", "SFRS Overstrength-Related Force Mod Factor {Table 4.1.8.9}", Ro, "NONE", MecaLibrary.MecaUnits.Unit_None2, "DOUBLE", R2)
               Dim strHelp As String = MultiLine("Enter a factor to apply to loads specified for the consideration as seismic masses.",
                                                 "Enter 0 to have the load not considered as a seismic mass",
                                                 "Enter 1 to have 100% of the load to be considered as a seismic mass",
                                                 "Enter between 0 and 1 to have some fractional amount of the load considered as a seismic mass")
               .Add("Fac_Live", "Factor to apply to Live loads to be treated as Mass", Fac_Live, "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, "DOUBLE", strHelp)
               .Add("Fac_Oper", "Factor to apply to operating loads to be treated as Masses", Fac_Oper, "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, "DOUBLE", strHelp)

            End With
            UserInput = UsrInp
            Return UsrInp
         Catch ex As Exception
            Throw ex
         End Try
      End Function

      ''' <summary>
      ''' UserInput_Setup must have run first; each key read here must exist in the grid built
      ''' there.
      ''' </summary>
      Sub UserInput_GetFromForm(dgv As DataGridView, Units As String)
         Try
            SA_02 = UserInput.GetValFromDGV("Sa(0.2)", Units, dgv)
            SA_05 = UserInput.GetValFromDGV("Sa(0.5)", Units, dgv)
            SA_10 = UserInput.GetValFromDGV("Sa(1.0)", Units, dgv)
            SA_20 = UserInput.GetValFromDGV("Sa(2.0)", Units, dgv)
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
      ''' A single routine saves and loads; each stored input is one LineIO call with its file key
      ''' and the value given last.
      ''' </summary>
      Friend Sub FileIO(objSR As IO.StreamReader, objSW As IO.StreamWriter, readOrWrite As String)
         Try
            LineIO(objSR, objSW, readOrWrite, "EQ_NBCC10.SA_02", SA_02, 0)
            LineIO(objSR, objSW, readOrWrite, "EQ_NBCC10.SA_05", SA_05, 0)
            LineIO(objSR, objSW, readOrWrite, "EQ_NBCC10.SA_10", SA_10, 0)
            LineIO(objSR, objSW, readOrWrite, "EQ_NBCC10.SA_20", SA_20, 0)
            LineIO(objSR, objSW, readOrWrite, "EQ_NBCC10.IE", IE, 1.3)
            LineIO(objSR, objSW, readOrWrite, "EQ_NBCC10.SITECLASS", SiteClass, "D")
            LineIO(objSR, objSW, readOrWrite, "EQ_NBCC10.Rd", Rd, 1)
            LineIO(objSR, objSW, readOrWrite, "EQ_NBCC10.Ro", Ro, 1)
            LineIO(objSR, objSW, readOrWrite, "EQ_NBCC10.FAC_LIVE", Fac_Live, 0.6)
            LineIO(objSR, objSW, readOrWrite, "EQ_NBCC10.FAC_OPER", Fac_Oper, 0.6)
         Catch ex As Exception
            Throw ex
         End Try

      End Sub


      ''' <summary>
      ''' Gives the site coefficient Fa from SiteClass and Sa(0.2). Each class has fixed values
      ''' below and above a range, with linear steps in between computed by Interpolate, which
      ''' writes its result into Y. Class C is always 1, and any class outside A to E gives 0.
      ''' </summary>
      Private Function Calc_Fa(Optional ByRef Output As MecaLibrary.MecaOutput.clsOutput_Collection = Nothing) As Double
         Try
            Dim Fa As Double
            Dim Y As Single
            ' Class A: 0.7 up to 0.5, 0.8 from 0.75, interpolated in between.
            If SiteClass = "A" Then
               If SA_02 <= 0.5 Then
                  Fa = 0.7
               ElseIf SA_02 >= 0.75 Then
                  Fa = 0.8
               Else
                  MecaLibrary.MecaFunctions.Interpolate(0.7, Y, 0.8, 0.5, SA_02, 0.75)
                  Fa = Y
               End If
            ElseIf SiteClass = "B" Then
               If SA_02 <= 0.5 Then
                  Fa = 0.8
               ElseIf SA_02 >= 1.0 Then
                  Fa = 1
               Else
                  If SA_02 > 0.5 And SA_02 < 0.75 Then
                     MecaLibrary.MecaFunctions.Interpolate(0.8, Y, 0.9, 0.5, SA_02, 0.75)
                     Fa = Y
                  Else
                     MecaLibrary.MecaFunctions.Interpolate(0.9, Y, 1.0, 0.75, SA_02, 1.0)
                     Fa = Y
                  End If
               End If
               Fa = 1
            ElseIf SiteClass = "C" Then
               Fa = 1
            ElseIf SiteClass = "D" Then
               ' Class D: 1.3 up to 0.25, 1.0 from 1.25, then 1.3→1.2 over 0.25–0.5, 1.2→1.1 over
               ' 0.5–0.75, and 1.1 for 0.75–1.0. For example, Sa(0.2) = 0.375 falls midway in the
               ' first band.
               If SA_02 <= 0.25 Then
                  Fa = 1.3
               ElseIf SA_02 >= 1.25 Then
                  Fa = 1.0
               Else
                  If SA_02 > 0.25 And SA_02 <= 0.5 Then
                     MecaLibrary.MecaFunctions.Interpolate(1.3, Y, 1.2, 0.25, SA_02, 0.5)
                     Fa = Y
                  ElseIf SA_02 > 0.5 And SA_02 < 0.75 Then
                     MecaLibrary.MecaFunctions.Interpolate(1.2, Y, 1.1, 0.5, SA_02, 0.75)
                     Fa = Y
                  ElseIf SA_02 >= 0.75 And SA_02 <= 1.0 Then
                     Fa = 1.1
                  End If
               End If
            ElseIf SiteClass = "E" Then
               ' Class E: 2.1 up to 0.25, 0.9 from 1.0, and three interpolated bands between them:
               ' 2.1→1.4, 1.4→1.1 and 1.1→0.9.
               If SA_02 <= 0.25 Then
                  Fa = 2.1
               ElseIf SA_02 >= 1.0 Then
                  Fa = 0.9
               Else
                  If SA_02 > 0.25 And SA_02 <= 0.5 Then
                     MecaLibrary.MecaFunctions.Interpolate(2.1, Y, 1.4, 0.25, SA_02, 0.5)
                     Fa = Y
                  Else
                     If SA_02 > 0.5 And SA_02 <= 0.75 Then
                        MecaLibrary.MecaFunctions.Interpolate(1.4, Y, 1.1, 0.5, SA_02, 0.75)
                        Fa = Y
                     Else
                        MecaLibrary.MecaFunctions.Interpolate(1.1, Y, 0.9, 0.75, SA_02, 1.0)
                        Fa = Y
                     End If
                  End If
               End If
            Else
               Fa = 0
            End If
            ' Fa is reported only when a collection is passed, so internal callers can fetch it
            ' silently.
            If Output IsNot Nothing Then _
               Output.Add("Fa", "Site Coefficient based upon Sa(0.2) per Table 4.1.8.4.B", Fa, "NONE", MecaLibrary.MecaUnits.Unit_None2)

            Calc_Fa = Fa
         Catch ex As Exception
            Throw ex
         End Try
      End Function

      ''' <summary>
      ''' Gives the site coefficient Fv from SiteClass and Sa(1.0). It is built like Calc_Fa, with
      ''' breakpoints every 0.1 from 0.1 to 0.4. The function name holds the result, and the report
      ''' line reads it back. The return type is Single.
      ''' </summary>
      Private Function Calc_Fv(Optional ByRef Output As MecaLibrary.MecaOutput.clsOutput_Collection = Nothing) As Single
         Dim Y As Single
         Try
            If SiteClass = "A" Then
               If SA_10 <= 0.3 Then
                  Calc_Fv = 0.5
               ElseIf SA_10 >= 0.4 Then
                  Calc_Fv = 0.6
               Else
                  MecaLibrary.MecaFunctions.Interpolate(0.5, Y, 0.6, 0.3, SA_10, 0.4)
                  Calc_Fv = Y
               End If
            ElseIf SiteClass = "B" Then
               ' Class B: 0.6 up to 0.1 and 0.8 from 0.4, with a flat 0.7 from 0.2 to 0.3 between
               ' two interpolated bands.
               If SA_10 <= 0.1 Then
                  Calc_Fv = 0.6
               ElseIf SA_10 >= 0.4 Then
                  Calc_Fv = 0.8
               ElseIf SA_10 > 0.1 And SA_10 < 0.2 Then
                  MecaLibrary.MecaFunctions.Interpolate(0.6, Y, 0.7, 0.1, SA_10, 0.2)
                  Calc_Fv = Y
               ElseIf SA_10 >= 0.2 And SA_10 <= 0.3 Then
                  Calc_Fv = 0.7
               ElseIf SA_10 > 0.3 And SA_10 < 0.4 Then
                  MecaLibrary.MecaFunctions.Interpolate(0.7, Y, 0.8, 0.3, SA_10, 0.4)
                  Calc_Fv = Y
               End If
            ElseIf SiteClass = "C" Then
               Calc_Fv = 1
            ElseIf SiteClass = "D" Then
               ' Class D falls from 1.4 to 1.1 in three equal interpolated bands between 0.1 and
               ' 0.4.
               If SA_10 <= 0.1 Then
                  Calc_Fv = 1.4
               ElseIf SA_10 >= 0.4 Then
                  Calc_Fv = 1.1
               Else
                  If SA_10 > 0.1 And SA_10 <= 0.2 Then
                     MecaLibrary.MecaFunctions.Interpolate(1.4, Y, 1.3, 0.1, SA_10, 0.2)
                     Calc_Fv = Y
                  ElseIf SA_10 > 0.2 And SA_10 <= 0.3 Then
                     MecaLibrary.MecaFunctions.Interpolate(1.3, Y, 1.2, 0.2, SA_10, 0.3)
                     Calc_Fv = Y
                  ElseIf SA_10 > 0.3 And SA_10 <= 0.4 Then
                     MecaLibrary.MecaFunctions.Interpolate(1.2, Y, 1.1, 0.3, SA_10, 0.4)
                     Calc_Fv = Y
                  End If
               End If
            ElseIf SiteClass = "E" Then
               If SA_10 <= 0.1 Then
                  Calc_Fv = 2.1
               ElseIf SA_10 >= 0.4 Then
                  Calc_Fv = 1.7
               Else
                  If SA_10 > 0.1 And SA_10 <= 0.2 Then
                     MecaLibrary.MecaFunctions.Interpolate(2.1, Y, 2.0, 0.1, SA_10, 0.2)
                     Calc_Fv = Y
                  Else
                     If SA_10 > 0.2 And SA_10 <= 0.3 Then
                        MecaLibrary.MecaFunctions.Interpolate(2.0, Y, 1.9, 0.2, SA_10, 0.3)
                        Calc_Fv = Y
                     Else
                        If SA_10 > 0.3 And SA_10 <= 0.4 Then
                           MecaLibrary.MecaFunctions.Interpolate(1.9, Y, 1.7, 0.3, SA_10, 0.4)
                           Calc_Fv = Y
                        Else
                           Calc_Fv = 0
                        End If
                     End If
                  End If
               End If
            Else
               Calc_Fv = 0
            End If
            If Output IsNot Nothing Then _
               Output.Add("Fv", "Site Coefficient based upon Sa(1.0) per Table 4.1.8.4.C", Calc_Fv, "NONE", MecaLibrary.MecaUnits.Unit_None2)
         Catch ex As Exception
            Throw ex
         End Try

      End Function

      ''' <summary>
      ''' Stack height in metres without Base_Dist, unlike the H used for wind; the 60 m check in
      ''' UseSimplified uses this value.
      ''' </summary>
      Private Function h() As Double
         h = FEA.RisElems.StackHt * 0.304801
      End Function

      ''' <summary>
      ''' Decides whether the equivalent static force method applies: true when IE·Fa·Sa(0.2) &lt;
      ''' 0.35, or when h &lt; 60 m and Ta &lt; 2 s. Report lines go to a private collection, which
      ''' is appended to _Output only when one is passed. For example, IE = 1.3, Fa = 1.3 and
      ''' Sa(0.2) = 0.2 give 0.338, so Check1 alone allows the method.
      ''' </summary>
      Private Function UseSimplified(Optional ByRef _Output As MecaLibrary.MecaOutput.clsOutput_Collection = Nothing) As Boolean
         Dim Output As New MecaLibrary.MecaOutput.clsOutput_Collection
         Try
            ' Called without an output collection, so Fa and Fv are not reported a second time;
            ' Seismic has already reported them.
            Dim Fa As Double = Calc_Fa()
            Dim Fv As Double = Calc_Fv()
            Output.AddLine("Verify that Equivalent Static Force Procedure can be Used {4.1.8.11}")
            Dim Param_11 As Double = Me.IE * Fa * Me.SA_02
            Output.Add("Param1", "Paramater per 4.1.8.7(a):  IE * Fa * Sa(0.2)", Param_11, "NONE", MecaLibrary.MecaUnits.Unit_None3)
            Dim Check1 As Boolean = False
            Dim Check2 As Boolean = False
            If Param_11 < 0.35 Then
               Check1 = True
               ' A check line is reported only when the check passes; a failed check adds no line.
               Output.Add("Check1", "Is Param1 < 0.35  {Para 4.1.8.7(a)}", Boolean_To_String(Check1), "NONE", MecaLibrary.MecaUnits.Unit_String)
            End If

            Dim Ta As Double = Calc_Ta()
            If h() < 60 And Ta < 2.0 Then
               Check2 = True
               Output.Add("Check2", "Is h < 60 m and Ta < 2 sec?", Boolean_To_String(Check2), "NONE", MecaLibrary.MecaUnits.Unit_String)
            End If
            Output.AddBlank()
            If Check1 = False And Check2 = False Then
               Output.AddLine("Since neither Check1 or Check2 are true, the structure can not be analyzed", Drawing.Color.Red)
               Output.AddLine("using the simplified procedure.  BribeLor does not handle the detailed", Drawing.Color.Red)
               Output.AddLine("analysis at this time.", Drawing.Color.Red)
               UseSimplified = False
            Else
               Output.AddLine("Since either Check1 or Check2 are true, the structure can be analyzed ", Drawing.Color.Green)
               Output.AddLine("using the equivalent Static Force procedure described in 4.1.8.11", Drawing.Color.Green)
               Output.AddBlank()
               UseSimplified = True
            End If
            If _Output IsNot Nothing Then _Output.Add(Output)
         Catch ex As Exception
            Throw ex
         End Try
      End Function

      ''' <summary>
      ''' Builds the design spectrum S(T) as period and value pairs, listed from long to short
      ''' period, and reads it at T through ArrayList_Lookup. 0 s and 0.2 s share Fa·Sa(0.2). 0.5 s
      ''' takes the lesser of Fv·Sa(0.5) and Fa·Sa(0.2), 1 s takes Fv·Sa(1.0), and 2 s takes
      ''' Fv·Sa(2.0). Both 4 s and 999 s take half of the 2 s value. For example, T = 1 s with Fv =
      ''' 1.1 and Sa(1.0) = 0.2 gives 0.22.
      ''' </summary>
      Private Function Calc_S(T As Double,
                              Optional ByRef Output As MecaLibrary.MecaOutput.clsOutput_Collection = Nothing) As Double
         Dim Fa As Double = Calc_Fa()
         Dim Fv As Double = Calc_Fv()
         Dim arPer As New Collections.ArrayList
         Dim arSa As New Collections.ArrayList
         Try
            arPer.Add(999)
            arSa.Add(Fv * SA_20 / 2)
            arPer.Add(4)
            arSa.Add(Fv * SA_20 / 2)
            arPer.Add(2)
            arSa.Add(Fv * SA_20)
            arPer.Add(1)
            arSa.Add(Fv * SA_10)
            arPer.Add(0.5)
            arSa.Add(MecaLibrary.MecaFunctions.MinVal(Fv * SA_05, Fa * SA_02))
            arPer.Add(0.2)
            arSa.Add(Fa * SA_02)
            arPer.Add(0)
            arSa.Add(Fa * SA_02)
            Dim x As Double = MecaLibrary.MecaFunctions.ArrayList_Lookup(arPer, arSa, T)
            If Output IsNot Nothing Then _
               Output.Add("S(T)", "Design Spectral acceleration values from Para 4.1.8.4(7)", x, "NONE", MecaLibrary.MecaUnits.Unit_None3)
            Return x
         Catch ex As Exception
            Throw ex
         End Try
      End Function

      ''' <summary>
      ''' Gives the period of the mode returned by MinPeriodFirstMode. Seismic, UseSimplified and
      ''' Calc_Mv all call this, so they use the same Ta.
      ''' </summary>
      Private Function Calc_Ta(Optional ByRef Output As MecaLibrary.MecaOutput.clsOutput_Collection = Nothing) As Double
         Try
            Dim Mode1 As MecaLibrary.Meca_FEA.clsDynMode = FEA.DynModes.MinPeriodFirstMode
            Dim Ta As Double = Mode1.Period()
            If Output IsNot Nothing Then Output.Add("Ta", "Lowest period of First mode of vibration", Ta, "NONE", MecaLibrary.MecaUnits.Unit_Period)
            Return Ta
         Catch ex As Exception
            Throw ex
         End Try
      End Function

      ''' <summary>
      ''' Gives the higher-mode factor. It picks the 1.2 table or the 2.2 table by whether
      ''' Sa(0.2)/Sa(2.0) is below 8, then looks up Ta: 1 at 0 s and 1 s, and the table value from 2
      ''' s on. If Sa(2.0) is 0, the Double division gives Infinity, or NaN when Sa(0.2) is also 0.
      ''' Both fail the &lt; 8 test, so the 2.2 table is used.
      ''' </summary>
      Private Function Calc_Mv(Optional ByRef Output As MecaLibrary.MecaOutput.clsOutput_Collection = Nothing) As Double
         Dim ratio As Double = SA_02 / SA_20
         Dim Mv As Double
         Dim Ta As Double = Calc_Ta()
         Try
            If ratio < 8 Then
               Dim arPer As New Collections.ArrayList
               Dim arMult As New Collections.ArrayList
               arPer.Add(999)
               arMult.Add(1.2)
               arPer.Add(4)
               arMult.Add(1.2)
               arPer.Add(2)
               arMult.Add(1.2)
               arPer.Add(1)
               arMult.Add(1)
               arPer.Add(0)
               arMult.Add(1)
               Mv = MecaLibrary.MecaFunctions.ArrayList_Lookup(arPer, arMult, Ta)
            Else
               Dim arPer As New Collections.ArrayList
               Dim arMult As New Collections.ArrayList
               arPer.Add(999)
               arMult.Add(2.2)
               arPer.Add(4)
               arMult.Add(2.2)
               arPer.Add(2)
               arMult.Add(2.2)
               arPer.Add(1)
               arMult.Add(1)
               arPer.Add(0)
               arMult.Add(1)
               Mv = MecaLibrary.MecaFunctions.ArrayList_Lookup(arPer, arMult, Ta)
            End If
            If Output IsNot Nothing Then _
               Output.Add("Mv", "Higher Mode Factor   {'Other System per Table 4.1.8.11}", Mv, "NONE", MecaLibrary.MecaUnits.Unit_None2)
            Return Mv
         Catch ex As Exception
            Throw ex
         End Try
      End Function

      ''' <summary>
      ''' Runs the seismic check. It stores the model and reports the inputs, Fa, Fv and Ta. When
      ''' UseSimplified allows it, it computes base shear V, top force Ft and the forces Fx for each
      ''' element. Ft is added as a joint load and each Fx as a uniform member load. Otherwise it
      ''' only reports that a detailed procedure is needed and adds no loads. Units affects only how
      ''' values are displayed.
      ''' </summary>
      Function Seismic(_FEA As MecaLibrary.Meca_RisFEA.clsRisFEA,
                       Units As String,
                       ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection) As MecaLibrary.MecaOutput.clsOutput_Collection
         Try
            Dim Output As New MecaLibrary.MecaOutput.clsOutput_Collection
            FEA = _FEA
            Dim Hdr1 As String = "Seismic Loads per NBCC 2010"
            Dim Hdr2 As String = "National Building Code of Canada (NBCC) 2010 Seismic Analysis"
            Dim Hdr3 As String = "All seismic loads are based upon the lowest period calculated for Mode 1."
            Output.AddHdr(Hdr1, Hdr2, Hdr3, "NEUTRAL", HorizontalAlignment.Center)
            Output.AddBlank()
            If UserInput Is Nothing Then UserInput_Setup()
            Output.Add(UserInput.Output(Units))
            Output.AddBlank()
            ' These calls pass Output so that Fa, Fv and Ta appear in the report before the
            ' applicability check.
            Dim Fa As Double = Calc_Fa(Output)
            Dim Fv As Double = Calc_Fv(Output)
            Dim Ta As Double = Calc_Ta(Output)
            Output.AddBlank()
            If UseSimplified(Output) Then
               ' S(T) is evaluated at Ta, the same period used for Mv and Ft.
               Dim Sa As Double = Calc_S(Ta, Output)
               Dim Mv As Double = Calc_Mv(Output)
               Dim w As Double = 0.0
               Dim arW As New Collections.ArrayList
               Dim arHilev As New Collections.ArrayList
               Dim arTotal As New Collections.ArrayList
               Dim arHLength As New Collections.ArrayList
               ' Only CYLINDER and MODIFIED CYLINDER members add weight. Each weight is
               ' EffMembMass_lb_per_in times member length, and its lever arm is the element
               ' mid-height.
               For iMemb As Integer = 0 To FEA.RisElems.Count - 1
                  Dim RisElem As MecaLibrary.Meca_FEA.clsMemb = FEA.Members(iMemb)
                  Dim RisElem2 As MecaLibrary.Riser_Elements.clsRisElem = FEA.RisElems(iMemb)
                  Dim Elev_m As Double = RisElem2.Elev
                  Dim ElevBot_m As Double = FEA.RisElems.ElBot(RisElem2)
                  Dim Havg As Double = 0.5 * (Elev_m + ElevBot_m)
                  Dim HtElem_m As Double = (Elev_m - ElevBot_m)
                  If RisElem.MembType = "CYLINDER" Or RisElem.MembType = "MODIFIED CYLINDER" Then
                     Dim WtElem As Double = FEA.Masses.EffMembMass_lb_per_in(RisElem.Num, FEA.Members, FEA.Joints, True, True) *
                                            RisElem.Length
                     w = w + WtElem
                     arW.Add(WtElem)
                     arHilev.Add(Havg)
                     arTotal.Add(WtElem * Havg)
                     arHLength.Add(HtElem_m)
                  End If
               Next
               ' Wtot equals the running sum w; the report and the shear use Wtot.
               Dim Wtot As Double = MecaLibrary.MecaFunctions.Arraylist_Summation(arW)
               Output.Add("W", "Total Weight of Structure", Wtot, "ENGLISH", MecaLibrary.MecaUnits.Unit_Force)
               ' For example, S = 0.4, Mv = 1, IE = 1.3, W = 10000, and Rd = Ro = 1 give V1 =
               ' 5200.
               Dim V1 As Double = Sa * Mv * IE * Wtot / (Rd * Ro)
               Output.Add("V1", "Mimimum Lateral Force: S(Ta)*Mv*IE*W/(Rd*Ro) {8.1.8.11(2)}", V1, "ENGLISH", MecaLibrary.MecaUnits.Unit_Force)
               ' The lower bound uses Sa(2.0) directly in place of S(Ta), and V takes the larger
               ' of the two.
               Dim Vmin As Double = Me.SA_20 * Mv * IE * Wtot / (Rd * Ro)
               Output.Add("Vmin", "V not less than: Sa(2.0)*Mv*Ie*W/(Rd*Ro)  {8.1.8.11(2c)}", Vmin, "ENGLISH", MecaLibrary.MecaUnits.Unit_Force)
               Dim V As Double = System.Math.Max(V1, Vmin)
               Output.Add("V", "The greater of V1 or Vmin", V, "ENGLISH", MecaLibrary.MecaUnits.Unit_Force)
               Dim Ft1 As Double = 0.07 * Ta * V
               Output.Add("Ft1", "Force acting at the topof the structure  {Para 4.1.8.11(6)}", Ft1, "ENGLISH", MecaLibrary.MecaUnits.Unit_Force)
               Dim FtMax As Double = 0.25 * V
               Output.Add("Ftmax", "Ft need not exceed 0.25*V   {Para 4.1.8.11(6)}", FtMax, "ENGLISH", MecaLibrary.MecaUnits.Unit_Force)
               Dim Ft As Double
               ' Below 0.7 s no concentrated top force is applied. Otherwise Ft is the lesser of
               ' 0.07·Ta·V and 0.25·V; for example, Ta = 1.5 s and V = 5200 give 546 against 1300,
               ' so Ft = 546.
               If Ta < 0.7 Then
                  Ft = 0
                  Output.Add("Ft", "Since Ta < 0.7 sec, then Ft can be taken as zero {4.1.8.11(6)}", Ft, "ENGLISH", MecaLibrary.MecaUnits.Unit_None2)
               Else
                  Ft = System.Math.Min(Ft1, FtMax)
                  Output.Add("Ft", "The lessor of Ft1 or Ftmax", Ft, "ENGLISH", MecaLibrary.MecaUnits.Unit_Force)
               End If
               ' The top force goes on the joint at index 0 of FEA.Joints, the one this load is
               ' labelled as the top.
               If Ft > 0 Then _
               Me.SeismicLoads.AddJointLd("Seismic Ft Load at top", FEA.Joints(0).Num, Ft, "Seismic")

               Dim SumWiHi As Double = MecaLibrary.MecaFunctions.Arraylist_Summation(arTotal)
               Dim arFx As New Collections.ArrayList
               For iMemb As Integer = 0 To FEA.RisElems.Count - 1
                  Dim RisElem2 As MecaLibrary.Riser_Elements.clsRisElem = FEA.RisElems(iMemb)
                  Dim Elev_m As Double = RisElem2.Elev
                  Dim ElevBot_m As Double = FEA.RisElems.ElBot(RisElem2)
                  Dim WiHi As Double = arTotal(iMemb)
                  ' The shear left after Ft is shared in proportion to each element's weight times
                  ' mid-height, so the Fx values add up to V − Ft.
                  Dim Fx As Double = (V - Ft) * WiHi / SumWiHi
                  arFx.Add(Fx)
                  ' Spreads Fx over the element height to give a load per unit length.
                  Dim Fx2 As Double = Fx / arHLength(iMemb)
                  SeismicLoads.AddMembUni_lb_per_ft("Seismic Load", FEA.Members(iMemb).Num, Fx2, "Seismic")
               Next
               ' Sum rows are appended to the weight, force and moment columns, not to the
               ' elevation column.
               arW.Add(MecaLibrary.MecaFunctions.Arraylist_Summation(arW))
               arFx.Add(MecaLibrary.MecaFunctions.Arraylist_Summation(arFx))
               arTotal.Add(MecaLibrary.MecaFunctions.Arraylist_Summation(arTotal))

               Dim Table As New MecaLibrary.MecaTables.clsTableData
               With Table
                  .Cols.AddCol("hx", "", MecaLibrary.MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, arHilev, "ENGLISH", Units)
                  .Cols.AddCol("Wx", "", MecaLibrary.MecaUnits.Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arW, "ENGLISH", Units)
                  .Cols.AddCol("Wx*hx", "", MecaLibrary.MecaUnits.Unit_Moment, HorizontalAlignment.Right, HorizontalAlignment.Center, arTotal, "ENGLISH", Units)
                  .Cols.AddCol("Fx", "", MecaLibrary.MecaUnits.Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arFx, "ENGLISH", Units)
                  .SetAll("", "", "", 14, 85, MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal, True, True, True)
                  .AddNote("Fx  = (V - Ft) * Wx * hx / (Summation(Wx*hx))  {4.1.8.11}")
               End With
               Output.AddTable(Table)
            Else
               Output.AddLine("This stack requires a detailed procedure, and BribeLor currently only handles Simlified", Drawing.Color.Red, HorizontalAlignment.Center)
            End If
            Output.AddBlank()
            Return Output
         Catch ex As Exception
            Throw ex
         End Try
      End Function

   End Class

   ''' <summary>
   ''' Stress code with no inputs of its own: its setup returns an empty grid and its form and file
   ''' routines do nothing, so its only work is in StdLoadCombinations.
   ''' </summary>
   Public Class clsStress_NBCC10
      Function UserInput_Setup(Units As String) As MecaLibrary.MecaInput.clsUserInputCollection
         Dim UsrInp As New MecaLibrary.MecaInput.clsUserInputCollection
         Return UsrInp
      End Function

      Sub UserInput_GetFromForm(dgv As DataGridView, Units As String)

      End Sub
      Sub FileIO(objSR As IO.StreamReader, objSW As IO.StreamWriter, ReadOrWrite As String)

      End Sub

      ''' <summary>
      ''' Fills Combos with the NBCC factored combinations and explanatory text. The stress factor
      ''' for the wind combinations depends on whether the wind basis is ASD: 1 if it is, 1/1.5 if
      ''' not. Seismic combinations are added only when a seismic code is selected, with factor 1.5
      ''' for an ASD seismic basis. A disclaimer is appended when either basis comes from another
      ''' code.
      ''' </summary>
      Sub StdLoadCombinations(ByRef Combos As MecaLibrary.Meca_Loading.clsLoadCombo_Collection, IsGuyed As Boolean, IsHot As Boolean, Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria, Codes As Module_Codes.clsCodes)
         Dim bUse = True
         Dim LC As New MecaLibrary.Meca_Loading.clsLoadFac_Collection
         Dim InclDisclaimer As Boolean = False

         ' Marks the combinations as generated automatically.
         Combos.Automatic = True

         Try
            Dim Wind_And_Seismic = False
            ' Stress_Fac is rewritten before each group, so each combination takes the value in
            ' force at its Add call.
            Dim Stress_Fac As Double = 1
            'Add the load combinations for the Wind
            Combos.Description.Add("Wind Combinations:")
            ' bUse is True, so this branch runs when the wind conversion reports an ASD basis.
            If Codes.WindConversion.ASD = bUse Then
               'Wind speed is based upon a service 3 sec gust wind speed
               Combos.ASD = False
               Stress_Fac = 1
               With Combos.Description
                  ' With NBCC wind itself, the text explains the factor of 1; with wind from
                  ' another code, a disclaimer is flagged.
                  If Codes.Wind = "Code_Wind_NBCC10" Then
                     .Add("  Load combinations are determined per NBCC, which assumes a Limit States Analysis.")
                     .Add("  Since STS is being used for the stress analysis and it assumes an ASD analysis,")
                     .Add("  we use a lower Stress Factor of 1 to correlate the limit states load ")
                     .Add("  combinations to the ASD stress basis.")
                  Else
                     .Add("  Wind loads are based upon service loads (ASD) and NBCC is based upon")
                     .Add("  the wind loads being service laods ASD.  Apply load combinations per NBCC.")
                     InclDisclaimer = True
                  End If
               End With
            Else
               ' 1.0/1.5 ≈ 0.667, the factor applied to all seven factored wind combinations
               ' below.
               Stress_Fac = 1.0 / 1.5
               With Combos.Description
                  .Add("  Wind loads are based upon Ultimate loads, and NBCC assumes that the wind loads")
                  .Add("  are per NBCC, which are based upon ASD.  Since Ultimate loads are generally ")
                  .Add("  1.5 times higher, this inconsistency is handled by using a stress factor ")
                  .Add("  of 1 / 1.5 = 0.67")
               End With
            End If
            LC.Add("Dead", 1.4)
            ' LC is cleared and refilled between combinations, and each Add call is given LC.Clone
            ' rather than LC itself.
            Combos.AddStandard("1.4 * D", True, False, Stress_Fac, LC.Clone)
            LC.Clear()
            LC.AddDead(1.25)
            LC.AddLive(1.5)
            LC.AddWind(0.4)
            ' AddGuyorSelf also receives IsGuyed, unlike the first combination, which goes through
            ' AddStandard.
            Combos.AddGuyorSelf("1.25*D+1.5L+0.4W", True, False, Stress_Fac, LC.Clone, IsGuyed)
            LC.Clear()
            LC.AddDead(0.9)
            LC.AddLive(1.5)
            LC.AddWind(0.4)
            Combos.AddGuyorSelf("0.9*D+1.5*L+0.4*W", True, False, Stress_Fac, LC.Clone, IsGuyed)
            LC.Clear()
            LC.AddDead(1.25)
            LC.AddLive(0.5)
            LC.AddWind(0.4)
            Combos.AddGuyorSelf("1.25*D+0.5L+0.4W", True, False, Stress_Fac, LC.Clone, IsGuyed)
            LC.Clear()
            LC.AddDead(0.9)
            LC.AddLive(0.5)
            LC.AddWind(0.4)
            Combos.AddGuyorSelf("0.9*D+0.5*L+0.4*W", True, False, Stress_Fac, LC.Clone, IsGuyed)
            LC.Clear()
            LC.AddDead(1.25)
            LC.AddLive(0.5)
            LC.AddWind(1.4)
            Combos.AddGuyorSelf("1.25*D+0.5L+1.4W", True, False, Stress_Fac, LC.Clone, IsGuyed)
            LC.Clear()
            LC.AddDead(0.9)
            LC.AddLive(0.5)
            LC.AddWind(1.4)
            Combos.AddGuyorSelf("0.9*D+0.5*L+1.4*W", True, False, Stress_Fac, LC.Clone, IsGuyed)
            Wind_And_Seismic = True
            Stress_Fac = 1.0
            LC.Clear()
            LC.AddDead(1.0)
            LC.AddWind(1.0)
            ' The unfactored D+W combination uses the two flags the other way round from the
            ' factored cases and a factor fixed at 1.
            Combos.AddGuyorSelf("D+W", False, True, Stress_Fac, LC.Clone, IsGuyed)
            ' Seismic combinations are skipped entirely when no seismic code is selected.
            If Codes.Seismic <> "Code_Seismic_None" Then
               Combos.Description.Add("")
               Combos.Description.Add("Seismic Combinations:")
               Select Case Codes.SeismicBasis
                  Case "ASD"
                     ' The ASD seismic basis raises the factor for D+E to 1.5.
                     Stress_Fac = 1.5
                     With Combos.Description
                        .Add(" Seismic loads have been applied which are service (ASD) loads, and NBCC")
                        .Add("  is based upon Ultimate loads.  Since ultimate loads are generally 1.5 ")
                        .Add("  times higher than service loads,  the Stress Factor is multiplied by 1.5")
                        .Add("  to account for the inconsistency:  SF = " & Stress_Fac.ToString)
                     End With
                  Case Else
                     ' With NBCC seismic itself, no disclaimer is needed; an ultimate basis from
                     ' another code flags one.
                     If Codes.Seismic = "Code_Seismic_NBCC10" Then
                        With Combos.Description
                           .Add("  The load combinations are applied per NBCC")
                        End With
                     Else
                        With Combos.Description
                           .Add("  The seismic loads are Ultimate loads, which is consistent with the")
                           .Add("  NBCC seismic loading which is also ultimate.  Therefore, the load ")
                           .Add("  combinations are applied per NBCC")
                           InclDisclaimer = True
                        End With
                     End If
               End Select
               'Add base shear
               LC.Clear()
               LC.AddDead(1.0)
               LC.AddSeismic(1.0)
               Combos.AddGuyorSelf("D+E", True, False, Stress_Fac, LC.Clone, IsGuyed)
               LC.Clear()
               LC.AddDead(1.0)
               LC.AddSeismic(0.6666667)
               ' D+0.67E passes 1.0 directly, so the 1.5 ASD factor set above does not apply to
               ' it.
               Combos.AddGuyorSelf("D+0.67E", False, True, 1.0, LC.Clone, IsGuyed)
            End If
            ' InclDisclaimer is set when non-NBCC wind is taken as ASD, or when seismic loads from
            ' another code are on an ultimate basis.
            If InclDisclaimer Then Combos.AddDisclaimer()

         Catch ex As Exception
            Throw ex
         End Try
      End Sub

      Friend Function Clone() As Code_Indian.clsStress_Indian
         Dim Copy As New Code_Indian.clsStress_Indian
         Return Copy
      End Function

   End Class

End Module
