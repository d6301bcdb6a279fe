''' <summary>
''' Holds manually entered seismic factors for a stack and turns them into member loads and a
''' report. FileIO persists the inputs. UserInput_Setup builds the grid rows, and
''' UserInput_GetFromForm reads them back, so Setup must run first to fill UserInput. Seismic takes
''' a finite-element model and does the work. It totals the weight of the cylinder members and
''' scales it to a base shear. It then shares that shear over the cylinders by weight times
''' elevation raised to an exponent, filling SeismicLoads and SeismicLoadsVertical. It returns
''' tables for the report.
''' </summary>
Public Module Module_EQ_Manual
    ''' <summary>
    ''' Seismic compares Method against these strings. Only the NZS value is matched explicitly, so
    ''' any other Method string takes the ASCE 7-10 path.
    ''' </summary>
    Public Const EQMan_Method_ASCE710 = "ASCE 7-10"
    Public Const EQMan_Method_NZS1170_5 = "NZS 1170.5"


    Public Class clsEQ_Manual

        Public Property CodeName As String

        ''' <summary>
        ''' Shown as the title row of the input grid.
        ''' </summary>
        Public Property CodeDesc As String

        ''' <summary>
        ''' Point force placed at the first joint of the model. When zero, the NZS method computes
        ''' its own 0.08 * V instead, and the ASCE method adds no point load.
        ''' </summary>
        Public Property Ft As Double = 0.0#

        ''' <summary>
        ''' Base shear = RatioShear * total cylinder weight; 0.5 means half the weight acts
        ''' horizontally.
        ''' </summary>
        Public Property RatioShear As Double = 1.0

        ''' <summary>
        ''' Each cylinder's vertical load = RatioVer * that cylinder's weight; 0 turns vertical
        ''' loads off.
        ''' </summary>
        Public Property RatioVer As Double = 1.5

        ''' <summary>
        ''' Built by UserInput_Setup. UserInput_GetFromForm reads through it, and Seismic creates it
        ''' on demand if it is still Nothing.
        ''' </summary>
        Public Property UserInput As MecaLibrary.MecaInput.clsUserInputCollection

        ''' <summary>
        ''' Horizontal seismic loads: one uniform load per cylinder member plus an optional top
        ''' point load. Each Seismic call clears and rebuilds it.
        ''' </summary>
        Public Property SeismicLoads As New MecaLibrary.MembJointLoads.clsMembJointLoad_Collection

        ''' <summary>
        ''' Vertical uniform loads, one per cylinder member, also rebuilt on each Seismic call.
        ''' </summary>
        Public Property SeismicLoadsVertical As New MecaLibrary.MembJointLoads.clsMembJointLoad_Collection

        ''' <summary>
        ''' When empty, the report header reads as manually specified; otherwise the header names
        ''' this basis.
        ''' </summary>
        Public Property Spec As String = ""
        Public Property Method As String = EQMan_Method_ASCE710
        ''' <summary>
        ''' Fac_Live and Fac_Oper are edited, persisted and cloned in this class, but Seismic does
        ''' not read them.
        ''' </summary>
        Public Property Fac_Live As Double

        Public Property Fac_Oper As Double

        Public Sub SetAll(ByVal _Ft As Double, ByVal _RatioShear As Double, ByVal _RatioVer As Double)

            Me.Ft = _Ft
            Me.RatioShear = _RatioShear
            Me.RatioVer = _RatioVer

        End Sub
        ''' <summary>
        ''' Each LineIO call pairs a key with a property and a fallback value. Note that the
        ''' fallbacks for RatioShear (0.2) and RatioVer (1) differ from the property initializers
        ''' (1.0 and 1.5).
        ''' </summary>
        Public Sub FileIO(ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal ReadOrWrite As String)

            Try

                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "EQ_MANUAL.SPEC", Me.Spec, "")
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "EQ_MANUAL.FT", Me.Ft, 0)
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "EQ_MANUAL.RATIOSHEAR", Me.RatioShear, 0.2)
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "EQ_MANUAL.RATIOVER", Me.RatioVer, 1)
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "EQ_MANUAL.METHOD", Me.Method, EQMan_Method_ASCE710)
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "EQ_MANUAL.FAC_LIVE", Me.Fac_Live, 0.6)
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "EQ_MANUAL.FAC_OPER", Me.Fac_Oper, 0.6)

            Catch ex As Exception

                Throw ex

            End Try

        End Sub
        ''' <summary>
        ''' The keys given as the first argument to Add must match the names UserInput_GetFromForm
        ''' passes to GetValFromDGV. Rows with an empty key are title rows only.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As MecaLibrary.MecaInput.clsUserInputCollection

            Dim UC As New MecaLibrary.MecaInput.clsUserInputCollection

            Try

                With UC

                    .Add("", Me.CodeDesc, "", "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, "TITLE", Me.CodeDesc)
                    .Add("", "Load is applied using the same distribution as ASCE 7-10/IBC 2012", "", "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, "TITLE", "Load is applied using the same distribution as ASCE 7-05/IBC 2009")
                    ' Spec only changes the wording of the report header in Seismic.
                    .Add("Spec", "What is the basis for the loads being entered", Me.Spec, "ENGLISH", MecaLibrary.MecaUnits.Unit_String, "STRING", "Enter the design standard that was used to calculate the loads, or the specification.")
                    .Add("Ft", "Load applied at the top of the stack (0 if none)", Me.Ft, "ENGLISH", MecaLibrary.MecaUnits.Unit_Force, "DOUBLE", "Some codes determine a point load to be placed at the top of the structure, please enter that force here.  Zero if there is none to be applied.")

                    Dim sTip As String

                    sTip = MecaLibrary.MecaFunctions.MultiLine("(Enter total base shear as a percentage of Dead Weight.", "For example, ", "if you want to specify that the total base shear is 50% of the dead load, then enter 0.5)")
                    .Add("RatioShear", "Ratio of Base Shear to Dead Weight (g-force)", Me.RatioShear, "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, "DOUBLE", sTip)

                    sTip = MecaLibrary.MecaFunctions.MultiLine("(Enter 0 for no seismic loads in vertical direction,", " 0.5 would represent 50% of weight of stack being applied in the vertical direction) ")
                    .Add("RatioVer", "Ratio of Base Vertical Load to Dead Weight (g-force) ", Me.RatioVer, "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, "DOUBLE", sTip)

                    Dim alEq As New ArrayList
                    alEq.Add(EQMan_Method_ASCE710)
                    alEq.Add(EQMan_Method_NZS1170_5)
                    sTip = MecaLibrary.MecaFunctions.MultiLine("Apply loads per the following:", _
                                                               "  ASCE 7-10:  Fx = Cvx * V          {12.8-11}", _
                                                               "              Cvx = Wx*hx^k  / (Summation (wi*hi^k))   {12.8-12}", _
                                                               "              k = 1 for period <= 0.5s or k=2 for preiods between 0.5 and 2.5 sec.", _
                                                               "                  interpolate between these two extremes.", _
                                                               "", _
                                                               "  NZS 1170.5:  Fi = Ft + 0.92*V * wi*hi / (Summation(wi*hi))   {Eqn 6.2(2)}", _
                                                               "               Ft = 0.08*V   (If user enters a value for Ft then it overrides this calculated value)", _
                                                               "")
                    ' Seismic selects its branch from this drop-down, so its two entries must stay
                    ' identical to the module constants.
                    .AddDropDown("Method", "Method used to apply the loads to the structure", Me.Method, alEq, sTip)

                    sTip = MecaLibrary.MecaFunctions.MultiLine("Enter a factor to apply to loads specified for the consideration as seismic masses.", _
                                                               "Enter 0 to have the load not considered as a seismic mass", _
                                                               "Enter 1 to have 100% of the load to be considered as a seismic mass", _
                                                               "Enter between 0 and 1 to have some fractional amount of the load considered as a seismic mass")
                    ' Both mass factors share the same tooltip text.
                    .Add("Fac_Live", "Factor to apply to Live loads to be treated as Mass", Me.Fac_Live, "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, "DOUBLE", sTip)
                    .Add("Fac_Oper", "Factor to apply to operating loads to be treated as Masses", Me.Fac_Oper, "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, "DOUBLE", sTip)

                End With

                ' Kept on the instance so that UserInput_GetFromForm and Seismic reuse these same
                ' rows.
                Me.UserInput = UC
                Return UC

            Catch ex As Exception

                Throw ex

            End Try

        End Function
        ''' <summary>
        ''' Requires UserInput_Setup to have run, because Me.UserInput is used without a Nothing
        ''' check.
        ''' </summary>
        Public Sub UserInput_GetFromForm(ByVal dgv As System.Windows.Forms.DataGridView, ByVal Units As String)
            Try

                Me.Spec = Me.UserInput.GetValFromDGV("Spec", Units, dgv)
                Me.Ft = Me.UserInput.GetValFromDGV("Ft", Units, dgv)
                Me.RatioShear = Me.UserInput.GetValFromDGV("RatioShear", Units, dgv)
                Me.RatioVer = Me.UserInput.GetValFromDGV("RatioVer", Units, dgv)
                Me.Method = Me.UserInput.GetValFromDGV("Method", Units, dgv)
                Me.Fac_Live = Me.UserInput.GetValFromDGV("Fac_Live", Units, dgv)
                Me.Fac_Oper = Me.UserInput.GetValFromDGV("Fac_Oper", Units, dgv)


            Catch ex As Exception

                Throw ex

            End Try
        End Sub
        ''' <summary>
        ''' Copies the entered values into a new instance. CodeName, CodeDesc and UserInput stay at
        ''' their defaults in the copy, so the copy needs UserInput_Setup before its grid can be
        ''' read.
        ''' </summary>
        Friend Function Clone() As clsEQ_Manual

            Dim objNew As New clsEQ_Manual

            With objNew
                .Spec = Me.Spec
                .Ft = Me.Ft
                .RatioShear = Me.RatioShear
                .RatioVer = Me.RatioVer
                .Method = Me.Method
                .SeismicLoads = Me.SeismicLoads
                .SeismicLoadsVertical = Me.SeismicLoadsVertical
                .Fac_Live = Me.Fac_Live
                .Fac_Oper = Me.Fac_Oper

            End With

            Return objNew
        End Function
        ''' <summary>
        ''' Elev_Adj only shifts the elevations printed in the table; the distribution itself uses
        ''' model Y coordinates. The returned collection holds the header, the echoed inputs, the
        ''' period, the weights and a distribution table.
        ''' </summary>
        Public Function Seismic(ByVal FEA As MecaLibrary.Meca_RisFEA.clsRisFEA, ByVal Elev_Adj As Double, _
                                 ByVal Units As String, ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection) As MecaLibrary.MecaOutput.clsOutput_Collection

            Dim OC As New MecaLibrary.MecaOutput.clsOutput_Collection

            ' Clearing first keeps loads from an earlier run from piling up in these collections.
            Me.SeismicLoads.Clear()
            Me.SeismicLoadsVertical.Clear()
            Try

                Dim strTitle As String
                strTitle = "Seismic Loads Manually"


                Dim strHdr As String

                Dim strBlank As String

                If Me.Spec = "" Then
                    strHdr = "Seismic Loads Manually Specified by User"

                Else
                    strHdr = "Seismic Loads Entered by User are Based upon " & Me.Spec

                End If
                strBlank = ""

                OC.AddHdr(strTitle, strHdr, strBlank)
                OC.AddBlank()
                Dim iRow As Integer

                ' Lets Seismic run on an object loaded through FileIO that has never been shown in
                ' the grid.
                If (Me.UserInput Is Nothing) Then

                    Me.UserInput_Setup(Units)

                End If

                OC.Add(Me.UserInput.Output(Units, iRow))

                ' The period comes from the mode chosen by MinPeriodFirstMode, as 1 / frequency.
                ' For example, a 2 Hz mode gives T = 0.5 s.
                Dim dMode As MecaLibrary.Meca_FEA.clsDynMode = FEA.DynModes.MinPeriodFirstMode
                Dim dPeriod As Double
                dPeriod = 1.0 / dMode.Frequency
                OC.Add("T", "Period of Structure", dPeriod, Units, MecaLibrary.MecaUnits.Unit_Period)
                OC.AddBlank()

                Dim dWt As Double = 0.0
                Dim alWx As New ArrayList

                ' Only CYLINDER and MODIFIED CYLINDER members count as stack weight. Each member's
                ' weight is its effective mass per inch times its length, and alWx keeps one entry
                ' per cylinder in member order.
                For iMemb As Integer = 0 To FEA.Members.Count - 1

                    Dim objM As MecaLibrary.Meca_FEA.clsMemb = FEA.Members(iMemb)

                    If objM.MembType = "CYLINDER" Or objM.MembType = "MODIFIED CYLINDER" Then

                        Dim dWt_Memb As Double = FEA.Masses.EffMembMass_lb_per_in(objM.Num, FEA.Members, FEA.Joints, True, True) * objM.Length
                        dWt += dWt_Memb
                        alWx.Add(dWt_Memb)

                    End If
                Next

                Dim Wt As Double = dWt
                OC.Add("Wt", "Weight of stack", Wt, "ENGLISH", MecaLibrary.MecaUnits.Unit_Wt)

                ' For metric output the same weight is listed a second time in force units.
                If Units = "METRIC" Then

                    OC.Add("Wt", "Weight of stack", Wt, "ENGLISH", MecaLibrary.MecaUnits.Unit_Force)

                End If

                Dim dBase_Shear As Double = Me.RatioShear * Wt
                OC.Add("Base_Shear", "Seismic Base Shear (RatioShear * Wt)", dBase_Shear, "ENGLISH", MecaLibrary.MecaUnits.Unit_Force)
                Dim dBase_Ver As Double = Me.RatioVer * Wt
                OC.Add("Base_Ver", "Seismic Base Vertical Load (RatioVer * Wt)", dBase_Ver, "ENGLISH", MecaLibrary.MecaUnits.Unit_Force)

                ' NZS uses a linear height distribution (k = 1). The ASCE path uses k = 1 up to
                ' 0.5 s and k = 2 from 2.5 s, with Interpolate filling Kfac for periods in
                ' between.
                Dim Kfac As Double
                Select Case Me.Method
                    Case EQMan_Method_NZS1170_5

                        Kfac = 1.0

                    Case Else


                        If dPeriod <= 0.5 Then
                            Kfac = 1.0
                        ElseIf dPeriod >= 2.5 Then
                            Kfac = 2.0
                        Else
                            MecaLibrary.MecaFunctions.Interpolate(1, Kfac, 2, 0.5, dPeriod, 2.5)
                        End If
                        OC.Add("Kfac", "Exponent based upon Period per ASCE 7-10 Eqn 12.8-12", Kfac, Units, MecaLibrary.MecaUnits.Unit_None3)
                        OC.AddBlank()

                End Select

                Dim dSummation As Double = 0.0#
                For Each objR As MecaLibrary.MembJointLoads.clsMembJointLoad In FEA.Masses

                    With objR
                        If .LoadingType = "Joint Load" Then

                            dSummation += .Load ^ Kfac

                        ElseIf .LoadingType = "Member Uniform Load" Then
                            Dim M As MecaLibrary.Meca_FEA.clsMemb = FEA.Members.FindInst(objR.Number)
                            Dim J1 As MecaLibrary.Meca_FEA.clsJoint = FEA.Joints.FindInst(M.JointStart)
                            Dim J2 As MecaLibrary.Meca_FEA.clsJoint = FEA.Joints.FindInst(M.JointEnd)

                            Dim dElev_Joint As Double
                            dElev_Joint = (J1.Y + J2.Y) / 2.0
                            dSummation += objR.Load * (M.Length / 12.0) * (dElev_Joint ^ Kfac)

                        End If
                    End With

                Next

                Dim alElev As New ArrayList
                Dim alWx_hx_k As New ArrayList
                Dim alCvx As New ArrayList
                Dim alShear As New ArrayList
                Dim alVer_Joint As New ArrayList

                ' The Cvx denominator is accumulated from the cylinder members in the following
                ' loop only.
                dSummation = 0

                For iMemb As Integer = 0 To FEA.Members.Count - 1

                    Dim objM As MecaLibrary.Meca_FEA.clsMemb = FEA.Members(iMemb)

                    If objM.MembType = "CYLINDER" Or objM.MembType = "MODIFIED CYLINDER" Then

                        Dim Wx As Double
                        ' Lengths are divided by 12 here and below, so model lengths and Y
                        ' coordinates are taken as inches and converted to feet.
                        Wx = FEA.Masses.EffMembMass_lb_per_in(objM.Num, FEA.Members, FEA.Joints, True, True) * (objM.Length / 12.0)
                        Dim pMid As devDept.Geometry.Point3D = objM.MidPoint(FEA.Joints)
                        ' The member's midpoint height, in feet, serves as hx for the whole
                        ' member.
                        Dim dELev As Double = pMid.Y / 12.0
                        Dim wxhxk As Double = Wx * (dELev ^ Kfac)
                        dSummation += wxhxk
                        ' Elevations are stored as display strings with Elev_Adj added. They feed
                        ' the table column only and take no part in the arithmetic.
                        alElev.Add(MecaLibrary.MecaUnits.Unit_Elev2.SendStrToForm((dELev + Elev_Adj), Units))
                        alWx_hx_k.Add(wxhxk)


                    End If
                Next

                ' The top force goes to the joint stored first in the Joints collection.
                Dim iStart As Integer = FEA.Joints(0).Num

                ' A positive Ft entered by the user overrides any computed top force for either
                ' method.
                If Me.Ft > 0.0 Then
                    Dim Ft As Double = Me.Ft
                    Me.SeismicLoads.AddJointLd("Seismic Ft Jt Force", iStart, Ft, "Seismic")

                Else
                    Select Case Me.Method
                        Case EQMan_Method_NZS1170_5
                            ' For NZS, Ft = 0.08 * V. With V = 1000, Ft = 80, and the 0.92 factor
                            ' below shares out the remaining 920, so the total stays at V.
                            Dim Ft As Double = 0.08 * dBase_Shear
                            Me.SeismicLoads.AddJointLd("Seismic Ft Jt Force", iStart, Ft, "Seismic")
                            OC.Add("Ft", "Force applied to top of structure: 0.08 * Vs", Ft, "ENGLISH", MecaLibrary.MecaUnits.Unit_Force)

                    End Select
                End If


                For iMemb As Integer = 0 To FEA.Members.Count - 1

                    Dim objM As MecaLibrary.Meca_FEA.clsMemb = FEA.Members(iMemb)

                    If objM.MembType = "CYLINDER" Or objM.MembType = "MODIFIED CYLINDER" Then

                        Dim Wxhxk As Double = alWx_hx_k(iMemb)
                        ' Cvx is this member's share of the denominator. For example, wxhxk values
                        ' of 100 and 300 give a sum of 400, so Cvx = 0.25 and 0.75.
                        Dim dCvx As Double = Wxhxk / dSummation
                        alCvx.Add(dCvx)

                        Dim dVx As Double
                        ' With V = 1000 and the shares above, ASCE gives shears of 250 and 750,
                        ' while NZS gives 230 and 690 (plus the top force of 80).
                        Select Case Me.Method

                            Case EQMan_Method_NZS1170_5
                                dVx = 0.92 * dCvx * dBase_Shear

                            Case Else
                                dVx = dCvx * dBase_Shear

                        End Select
                        ' Dividing the member's shear by its length in feet spreads it as a
                        ' uniform lb/ft load. For example, a shear of 250 on a 120-inch member
                        ' gives 25 lb/ft.
                        Dim dWy As Double = dVx / (objM.Length / 12.0)
                        alShear.Add(dVx)

                        Me.SeismicLoads.AddMembUni_lb_per_ft("Seismic Load Memb # " & objM.Num.ToString, objM.Num, dWy, "Seismic")

                        ' Vertical load uses the weight found in the first loop, so it does not
                        ' depend on elevation or Kfac.
                        Dim pVer As Double = Me.RatioVer * alWx(iMemb)
                        Dim dyVer As Double = pVer / (objM.Length / 12.0)
                        alVer_Joint.Add(pVer)

                        Me.SeismicLoadsVertical.AddMembUni_lb_per_ft("Seismic Vertical Load Memb # " & objM.Num.ToString, objM.Num, dyVer, "Seismic Vertical")

                    End If

                Next

                ' Each column ends with a Total row. For the weight column this total equals Wt,
                ' and for the Cvx column it should come to 1.
                alElev.Add("Total")
                alWx.Add(MecaLibrary.MecaFunctions.Arraylist_Summation(alWx))
                ' The wx*hx^k total is the same denominator used to divide every Cvx.
                alWx_hx_k.Add(dSummation)
                alCvx.Add(MecaLibrary.MecaFunctions.Arraylist_Summation(alCvx))
                alShear.Add(MecaLibrary.MecaFunctions.Arraylist_Summation(alShear))
                alVer_Joint.Add(MecaLibrary.MecaFunctions.Arraylist_Summation(alVer_Joint))

                Dim Table As New MecaLibrary.MecaTables.clsTableData

                With Table

                    .Cols.AddCol("Elev", "", MecaLibrary.MecaUnits.Unit_String, Windows.Forms.HorizontalAlignment.Right, _
                                 Windows.Forms.HorizontalAlignment.Center, alElev, "ENGLISH", Units)
                    .Cols.AddCol("wx", "", MecaLibrary.MecaUnits.Unit_Force, Windows.Forms.HorizontalAlignment.Right, _
                                  Windows.Forms.HorizontalAlignment.Center, alWx, "ENGLISH", Units)

                    ' Only the column heading changes between methods; the values are the same
                    ' wxhxk numbers, with k = 1 for NZS.
                    Select Case Me.Method
                        Case EQMan_Method_NZS1170_5
                            .Cols.AddCol("wx*hx", "", MecaLibrary.MecaUnits.Unit_None1, Windows.Forms.HorizontalAlignment.Right, _
                                         Windows.Forms.HorizontalAlignment.Center, alWx_hx_k, "ENGLISH", Units)
                        Case Else
                            .Cols.AddCol("wx*hx^k", "", MecaLibrary.MecaUnits.Unit_None1, Windows.Forms.HorizontalAlignment.Right, _
                                         Windows.Forms.HorizontalAlignment.Center, alWx_hx_k, "ENGLISH", Units)

                    End Select


                    .Cols.AddCol("Cvx", "", MecaLibrary.MecaUnits.Unit_None3, Windows.Forms.HorizontalAlignment.Right, _
                                  Windows.Forms.HorizontalAlignment.Center, alCvx, "ENGLISH", Units)
                    .Cols.AddCol("Shear", "", MecaLibrary.MecaUnits.Unit_Force, Windows.Forms.HorizontalAlignment.Right, _
                                  Windows.Forms.HorizontalAlignment.Center, alShear, "ENGLISH", Units)
                    .Cols.AddCol("Ver", "", MecaLibrary.MecaUnits.Unit_Force, Windows.Forms.HorizontalAlignment.Right, _
                                  Windows.Forms.HorizontalAlignment.Center, alVer_Joint, "ENGLISH", Units)

                    .SetAll("", "", "", 15, 85)

                    Select Case Me.Method
                        Case EQMan_Method_NZS1170_5
                            ' Int truncates the denominator for the note, and Str adds a leading
                            ' space before positive numbers.
                            .AddNote("Denom = Summation(wx*hx)  = " & Str(Int(dSummation)))
                            .AddNote("Cvx = % of Total Base Shear: wx*hx / Denom")
                            .AddNote("Shear = 0.92 * Vs * Cvx   {Eqn 6.2(2)}")
                            .AddNote("Ver = RatioVer * wx")

                        Case Else
                            .AddNote("Denom = Summation(wx*hx^k)  = " & Str(Int(dSummation)))
                            .AddNote("Cvx = % of Total Base Shear: wx*hx^k / Denom")
                            .AddNote("Ver = RatioVer * wx")

                    End Select


                End With

                ' The table goes after the weight, shear and exponent lines, so the report reads
                ' inputs, then totals, then the distribution.
                OC.AddTable(Table)
                OC.AddBlank()

                Return OC

            Catch ex As Exception

                Throw ex

            End Try

        End Function

    End Class

End Module
