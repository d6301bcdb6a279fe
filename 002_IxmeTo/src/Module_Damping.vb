Option Strict Off
Option Explicit On

Imports System.Math
Imports System.IO
Imports System.Windows.Forms
Imports Bluebit.MatrixLibrary
Imports MecaLibrary
Imports MecaLibrary.MecaFileIO

Public Module Module_Damping

#Region "Damping Variables"

    Public IsEffective_Spring_Stiffness As Boolean = False

#End Region

#Region "Classes"

    ''' <summary>
    ''' Damping pad under the baseplate, described by three thicknesses. In Estimate_Damping,
    ''' Pad_Thk and Wash_Thk both switch branches: a zero pad thickness replaces the pad stiffness
    ''' with a fixed 100000, and a zero washer thickness drives the washer stiffness to zero or
    ''' infinity depending on the washer count.
    ''' </summary>
    Public Class clsDampPad

        Public Pad_Thk As Double
        Public Wash_Thk As Double
        Public Level_Thk As Double

        Public Damping_Estimate As Boolean

        Public Elev_Adj As Double

        ''' <summary>
        ''' Sets only the three thicknesses; Damping_Estimate and Elev_Adj keep whatever values they
        ''' already hold.
        ''' </summary>
        Public Sub SetAll(ByVal _Pad_Thk As Double, _
                          ByVal _Wash_Thk As Double, _
                          ByVal _Level_Thk As Double)

            Pad_Thk = _Pad_Thk
            Wash_Thk = _Wash_Thk
            Level_Thk = _Level_Thk

        End Sub


        ''' <summary>
        ''' Persists the three thicknesses through LineIO. Keys are Variable plus a fixed suffix, so
        ''' Variable "R1" gives "R1_DampPad_Pad_Thk". TopEl is not consulted, and BotEl matters only
        ''' in extract mode.
        ''' </summary>
        Public Sub FileIO(ByVal Variable As String, _
                          ByVal objSR As StreamReader, _
                          ByVal objSW As StreamWriter, _
                          ByVal ReadOrWrite As String, _
                          ByVal Extract As Boolean, _
                          ByVal TopEl As Double, _
                          ByVal BotEl As Double)

            Try

                If Extract = False Then

                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_DampPad_Pad_Thk", Pad_Thk, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_DampPad_Wash_Thk", Wash_Thk, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_DampPad_Level_Thk", Level_Thk, 0)

                Else


                    ' In extract mode the pad belongs only to the segment whose bottom elevation
                    ' is 0, so segments higher up the stack write no pad keys at all.
                    If BotEl = 0 Then

                        LineIO(objSR, objSW, ReadOrWrite, Variable & "_DampPad_Pad_Thk", Pad_Thk, 0)
                        LineIO(objSR, objSW, ReadOrWrite, Variable & "_DampPad_Wash_Thk", Wash_Thk, 0)
                        LineIO(objSR, objSW, ReadOrWrite, Variable & "_DampPad_Level_Thk", Level_Thk, 0)

                    End If

                End If

            Catch ex As Exception                               ' definition of excepton

                Throw ex

            End Try

        End Sub



        ''' <summary>
        ''' Copies the three thicknesses into a fresh instance; the copy's Damping_Estimate and
        ''' Elev_Adj keep their defaults (False and 0).
        ''' </summary>
        Public Function Clone() As clsDampPad

            Dim Inst As New clsDampPad
            Dim NewInst As New clsDampPad

            With NewInst
                .Pad_Thk = Me.Pad_Thk
                .Wash_Thk = Me.Wash_Thk
                .Level_Thk = Me.Level_Thk

            End With

            Inst = NewInst

            Return Inst

        End Function


        ''' <summary>
        ''' The pad sits at the base, so its elevation list holds the single value 0. The TLD
        ''' returns Top and Bot and a TMD returns its Elev for the same purpose.
        ''' </summary>
        Public Function Arraylist_Elev() As ArrayList

            Dim Inst As New ArrayList

            Inst.Add(0)

            Return Inst

        End Function


        ''' <summary>
        ''' Reads pad thicknesses from an older line-oriented file format with the legacy VB file
        ''' functions. It locates a "Damper" section and then reads fields positionally, so field
        ''' order in that section must match the order of the Input calls below.
        ''' </summary>
        Public Sub FileIO_v5295(ByVal filename As String, ByVal versionnum As Integer)

            Dim junk As String
            Dim retval As Short
            Dim index As Integer

            Try

                ' FreeFile supplies an unused file number. Seek to position 1 makes findkeyword
                ' scan from the start of the file.
                index = FreeFile()
                FileOpen(index, filename, OpenMode.Input)

                Seek(index, 1)
                findkeyword(index, "Damper", retval)

                ' A retval of 99 means no "Damper" section was found; nothing is read and the
                ' thicknesses keep their current values.
                If retval <> 99 Then

                    Dim Est_Bs_Manually As String = ""
                    Dim Bs_Manual As String = ""
                    Dim Zip As String = ""
                    Dim Support As String = ""
                    Dim Pipe_Support As String = ""
                    Dim Air_or_Water As String = ""

                    ' The line just after the section header is skipped. The next five
                    ' comma-separated fields are read into locals that are then discarded, only to
                    ' move the read position past them.
                    junk = LineInput(index)
                    Input(index, Est_Bs_Manually)
                    Input(index, Bs_Manual)
                    Input(index, Zip)
                    Input(index, Support)
                    Input(index, Pipe_Support)
                    ' Files with versionnum 5099 or lower stop after those five fields, so a
                    ' version 5000 file leaves all three thicknesses untouched. From 5100 on, one
                    ' more discarded field comes before the pad, washer and level thicknesses.
                    If versionnum > 5099 Then
                        Input(index, Air_or_Water)
                        Input(index, Pad_Thk)
                        Input(index, Wash_Thk)
                        Input(index, Level_Thk)
                    End If
                End If

                ' The file number is released here so that later FreeFile calls can reuse it.
                FileClose(index)

            Catch ex As Exception                               ' definition of excepton

                Throw ex

            End Try

        End Sub

        ''' <summary>
        ''' Scans forward line by line for a header written as "=keyword". On a match it returns
        ''' with retval 0 and the read position just after the header line; if the end of the file
        ''' comes first, retval becomes 99.
        ''' </summary>
        Public Sub findkeyword(ByRef index As Short, ByRef keyword As String, Optional ByRef retval As Short = 0)

            ' These Static locals keep their storage between calls, but each one is reassigned
            ' before it is used, so no value carries over from one call to the next.
            Static teststring As String
            Static bigtest As String
            Static search As String
            Static lastpart As String
            Static mylen As Short

            Try

                retval = 0

                Do
                    teststring = LineInput(index)
                    bigtest = StripQuotesEnds(teststring)
                    search = Left(LTrim(bigtest), 1)

                    ' Only lines whose first non-blank character is "=" are candidates. For a line
                    ' "= damper", the rest trims to "damper", and that compares equal to keyword
                    ' "Damper" once both sides are upper-cased.
                    If search = "=" Then
                        bigtest = RTrim(LTrim(Right(bigtest, Len(bigtest) - 1)))
                        mylen = Len(bigtest)
                        lastpart = Right(bigtest, mylen)
                        ' mylen is the full length, so lastpart is the whole trimmed remainder and
                        ' the match must be exact apart from case and outer spaces.
                        If UCase(Trim(lastpart.ToCharArray)) = UCase(Trim(keyword.ToCharArray)) Then Exit Sub
                    End If

                Loop Until EOF(index)

                ' A match on the very last line exits above before this test runs, so it still
                ' returns 0 and is not reported as 99.
                If EOF(index) = True Then retval = 99

            Catch ex As Exception

                Throw ex

            End Try

        End Sub

        ''' <summary>
        ''' Builds a path under the user's roaming application-data folder with a fixed subfolder
        ''' name appended. It only forms the string and does not create the folder.
        ''' </summary>
        Private ReadOnly Property getAppDataPath As String
            Get
                Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString & "\BribeLor"


            End Get
        End Property

        ''' <summary>
        ''' Estimates the pad damping ratio per mode. For each mode and each riser it loops: it puts
        ''' a trial damping into DampCriteria, runs the vortex code, turns the mode deflection into
        ''' a baseplate force, reads bolt and contact constants back from the baseplate, builds pad
        ''' and washer stiffnesses, combines them in series with the beam stiffness, and maps the
        ''' stiffness ratio to a new damping value. It stops when successive values agree. The
        ''' smallest result across risers becomes the mode's stored damping.
        ''' </summary>
        Public Function Estimate_Damping(ByVal FEA_Collection As Meca_RisFEA.clsRisFEA_Collection, _
                                         ByVal Codes As Module_Codes.clsCodes, _
                                         ByRef DampCriteria As Damp_Criteria_Module.clsDamp_Criteria, _
                                         ByVal Units As String, _
                                         ByRef TOC As MecaOutput.clsTOC_Collection, _
                                         Optional ByVal Damp_Pad_Est As Boolean = False) As MecaOutput.clsOutput_Collection


            ' Collects one block per (mode, riser) pair in loop order, followed by one summary
            ' table at the end.
            Dim OutputColl As New MecaOutput.clsOutput_Collection

            Try

                Dim DefCrit As New Module_Defl_Criteria.clsDefl_Criteria
                Dim Bs_Est_List As New ArrayList
                Dim ModeNum_List As New ArrayList

                Dim Tbl_Data As MecaTables.clsTableData


                ' Each RisFEA.DynModes must hold at least NumOfModes entries, and
                ' DampCriteria.BS_Manual_List must have a slot for every mode index. With
                ' NumOfModes 0 the method still sets MANUAL and returns an empty summary table.
                For DynModeNum As Integer = 0 To DampCriteria.NumOfModes - 1       ' for each mode number

                    Dim bs_List As New ArrayList

                    ' Every riser in the collection adds one Bdamp to bs_List for this mode.
                    For Each RisFEA As Meca_RisFEA.clsRisFEA In FEA_Collection      ' for each riser in configuration

                        ' For each mode num...

                        Dim DynMode As Meca_FEA.clsDynMode = RisFEA.DynModes(DynModeNum)

                        Dim Vortex_STS16 As Code_STS.clsVortex_STS16 = Codes.Vortex_STS16.Clone    ' vortex code for the riser config

                        ' Setup the baseplate module
                        Dim Baseplate As Baseplate_Module.clsBaseplate = RisFEA.Baseplate


                        ' KLUDGE 
                        ' Right now this is somewhat of a patch...
                        ' We have to account for the fact that the user does not need
                        ' to have their design wind dependent on the riser configuration
                        ' and STRUC.


                        If Codes.Wind <> "Code_Wind_ASCE705" Then

                            ' If the Wind code is user selected to be E, ASCE710, STS16,
                            ' then force Exposure C, and Cat II and calculate the User Wind
                            ' speed based on the configuration.

                            With Codes.Wind_ASCE705

                                ' Codes is shared, so this block overwrites the Wind_ASCE705
                                ' settings once per riser per mode. After the method returns they
                                ' hold the values from the last pass.
                                .Exposure = "C"
                                .Category = 2  ' Forced to C and II so graphs show results

                                ' When ASCE710 is the chosen code, the category forced to 2 just
                                ' above is replaced by the ASCE710 category, so only exposure C
                                ' stays forced.
                                If Codes.Wind = "Code_Wind_ASCE710" Then
                                    Codes.Wind_ASCE705.Category = Codes.Wind_ASCE710.Category
                                End If

                                ' The two calls differ only in whether OutputColl is handed to the
                                ' wind-speed conversion.
                                If Damp_Pad_Est = True Then
                                    .V_Input = Codes.WindConversion.Vortex_Convert_Wind_Speed(Codes.WindConversion, Codes.Wind_ASCE705.Basis, "ENGLISH", Units)
                                Else
                                    .V_Input = Codes.WindConversion.Vortex_Convert_Wind_Speed(Codes.WindConversion, Codes.Wind_ASCE705.Basis, "ENGLISH", Units, OutputColl)
                                End If

                            End With


                        End If

                        'name place holders
                        Dim Bs_Est As Single = 0
                        ' Bs_New is the trial damping fed to the vortex code, and Bs_Est is the
                        ' damping derived from stiffness. Freq_Est starts at the mode frequency
                        ' and is replaced on each pass with the frequency lowered by the pad.
                        Dim Bs_New As Single
                        Dim Freq_Est As Single = DynMode.Frequency

                        Dim StructStiff As Double
                        Dim N2 As Double
                        Dim K_Beam As Double
                        Dim sft_Keff_ss0 As Double
                        Dim Sft_Keff_sw1 As Double
                        Dim sft_Keff_p0 As Double    ' tota damping stack stiffness considering parallel stiffness of damping pad
                        Dim K_Beam_w_pad As Double
                        Dim K_Ratio As Double    '      ratio of beams original stiffness to total system stiffness (with pads added)
                        Dim NF_Ratio As Double

                        ' Estimate convergence method of damping
                        Dim Iter As Integer = 0

                        ' The first pass uses Bs_New = 0. The loop ends once the new estimate lies
                        ' within 0.005 of the trial that produced it.
                        Do
                            ' From the eleventh pass on, the trial becomes the smaller of the last
                            ' trial and the latest estimate, plus 0.001. For example, Bs_New
                            ' 0.0100 and Bs_Est 0.0200 give 0.0110, so from then on the trial
                            ' climbs in steps of at least 0.001 each pass.
                            If Iter >= 10 Then
                                Bs_New = Min(Bs_New, Bs_Est) + 0.001
                            Else
                                Bs_New = Bs_Est
                            End If


                            ' Change Manually so that the program estimates damping
                            Dim freq As Single = Freq_Est
                            ' The trial is written into the mode's slot before Vortex_Variable
                            ' runs, so the vortex calculation for this pass sees this trial
                            ' damping.
                            DampCriteria.BS_Manual_List(DynModeNum) = Bs_New

                            Codes.Vortex_STS16.Vortex_Variable(RisFEA, DynMode, Codes.Wind_ASCE705, DefCrit, DampCriteria, Units, TOC)

                            '  natural frequency

                            Dim Gc As Single = 386.0886
                            ' freq is the previous pass's Freq_Est, not DynMode.Frequency, so the
                            ' frequency lowered by the pad feeds back into the force on the next
                            ' pass.
                            Dim def_in As Double = DynMode.Deflection
                            ' w grows with the square of freq, so a lower Freq_Est shrinks w, and
                            ' with it the Force below, in proportion to freq squared.
                            Dim w As Single = 2 * PI ^ 2 * freq ^ 2 * def_in * 12 / Gc
                            Dim M As Double = DynMode.ReducedMass
                            Dim Hs As Double = RisFEA.RisElems.StackHt
                            ' Force combines the reduced mass, w and the stack height, and goes
                            ' into the baseplate calculation together with the riser weight.
                            Dim Force As Double = M * w * Hs * 12
                            Dim Stack_Wt As Double = RisFEA.Wt


                            ' The element found at the baseplate supplies the OD used for D
                            ' further down.
                            Dim RisElem As Riser_Elements.clsRisElem = Baseplate.Find_RisElem(RisFEA)
                            Dim Worst_Case_Coll As New Meca_WorstCase.clsWorstCase_Collection
                            Dim MsgBoxStr As String = ""
                            ' Takes forces entering the baseplate,
                            ' returns bolt laod and K values for total stack
                            Baseplate.Calculation(RisElem,
                                                    True,
                                                    Force,
                                                    Stack_Wt,
                                                    0.0,
                                                    0,
                                                    RisFEA.Config,
                                                    Worst_Case_Coll,
                                                    MsgBoxStr,
                                                    Units,
                                                    TOC)

                            ' Baseplate.Calculation has to run first because the last entries of
                            ' List_Kval and List_Cc are read straight after it, so both lists must
                            ' be non-empty at this point. PreviousKval is kept for the bolt count
                            ' further down.
                            Dim PreviousKval As Double = Baseplate.List_Kval(Baseplate.List_Kval.Count - 1)

                            '      REVIEW KLUGE?
                            StructStiff = PreviousKval

                            ' D is the OD times 12, so the (D/12)^2 factor below is just OD
                            ' squared.
                            Dim D As Double = RisElem.OD * 12.0
                            Dim Est_Pad As Double = 13500           ' 11000pad,13500wedge 250copp 500eag 120houg
                            Dim tt1 As Double = Baseplate.tt1       ' thickness of pt1 in decimal inches
                            Dim tt2 As Double = Baseplate.tt2       ' thickness of pt2 in decimal inches
                            Dim N1 As Double = Baseplate.N
                            ' Cc_g4 is the latest contact constant from the same baseplate
                            ' calculation and scales the contact length lbb.
                            Dim Cc_g4 As Double = Baseplate.List_Cc(Baseplate.List_Cc.Count - 1)       ' constants Cc and Ct
                            ' Annular area of the baseplate; OD 24 and ID 12 give π/4·(576 − 144)
                            ' ≈ 339.3.
                            Dim Abp As Double = PI / 4 * (Baseplate.OD ^ 2 - Baseplate.ID ^ 2)         ' area of baseplate
                            Dim lbb As Double = (tt2 + N1 * tt1) * (Baseplate.BCD / 2) * Cc_g4             ' length of contact as baseplate deflects.
                            ' The value PreviousKval put in StructStiff above is replaced here by
                            ' lbb/Abp, and that quotient is what the report prints as Peffcomp.
                            StructStiff = lbb / Abp       ' baseplate stress, pre-defined as 1psi

                            '      calculate stack spring stiffness

                            Dim C0_Damp As Single = 0.9     '      recommended value (with and without A500)
                            ' With C0 of 0.9, C1 ≈ 1.111 and C2 = 10 (approximately, since these
                            ' are Single values).
                            Dim C1_Damp As Single = 1 / C0_Damp
                            Dim C2_Damp As Single = 1 / (1 - C0_Damp)

                            ' With no pad, C2 becomes 12. With a pad but no washer, C1 becomes
                            ' about 2.444. If both thicknesses are zero, only C2 changes.
                            If Pad_Thk = 0 Then

                                C2_Damp = C2_Damp * 1.2     ' +20% for pipe support   New

                            ElseIf Wash_Thk = 0 Then
                                C1_Damp = C1_Damp * 2.2
                            End If


                            '      calculate stack pad spring stiffness
                            '           (for compression in pad)

                            If Pad_Thk = 0 Then
                                ' With no pad, the pad branch uses a fixed 100000 instead of
                                ' dividing by a zero thickness.
                                sft_Keff_ss0 = 100000
                            Else
                                Dim sft_Keff_ss As Double
                                ' The pad's axial stiffness is Est_Pad times contact length over
                                ' thickness. The next line multiplies it by C1 and by OD²/Hs²,
                                ' which turns it into an equivalent value at the stack height.
                                sft_Keff_ss = Est_Pad * lbb / Pad_Thk    ' spring stiffness of the damping stack with a damping pad, lb/in
                                sft_Keff_ss0 = C1_Damp * (sft_Keff_ss * (D / 12) ^ 2) / Hs ^ 2         ' modify stack stiffness with ratio of stack residual damping to damping of pads
                            End If

                            '      calculate washer spring stiffness
                            N2 = Int((1 - PreviousKval) * Baseplate.NBolt)    ' total number of bolts in compression
                            ' N2 on the line above is the whole-number part of (1 −
                            ' PreviousKval)·NBolt; PreviousKval 0.4 with 12 bolts gives Int(7.2) =
                            ' 7. Np multiplies it by the washer dimensions Pl and Pw.
                            Dim Np As Double = Baseplate.Pl * Baseplate.Pw * N2    ' number of metal washers
                            Dim K0 As Double = Est_Pad * Np / Wash_Thk    ' Spring stiffness of a single washer
                            ' Zero washer thickness with Np = 0 gives 0/0 = NaN, which is reset to
                            ' 0 here. Zero thickness with Np > 0 gives +Infinity instead, which
                            ' this test leaves alone.
                            If Double.IsNaN(K0) Then K0 = 0
                            ' Built the same way as the pad term: C2 times K0 times OD²/Hs².
                            Sft_Keff_sw1 = C2_Damp * (K0 * (D / 12) ^ 2) / Hs ^ 2      ' modify washer stiffness Ratio of Damping Stack to Damping Stack with Washer


                            '      calculate parallel stiffness.
                            '           damper pad stiffness (in parallel) with the damper stiffness now in series
                            '      for compression in pads

                            If Sft_Keff_sw1 = 0 Then
                                ' When either term is zero the other is used alone, which avoids
                                ' dividing by zero in the series formula.
                                sft_Keff_p0 = sft_Keff_ss0
                            ElseIf sft_Keff_ss0 = 0 Then
                                sft_Keff_p0 = Sft_Keff_sw1
                            Else
                                ' Series combination, for example 300 and 600 give 1/(1/300 +
                                ' 1/600) = 200. An infinite washer term adds 1/∞ = 0, so the
                                ' result is just the pad term.
                                sft_Keff_p0 = 1 / (1 / sft_Keff_ss0 + 1 / Sft_Keff_sw1)
                            End If


                            '      calculate system stiffness. all connected in series

                            K_Beam = (2 * PI * DynMode.Frequency) ^ 2 * M / (32.2 * 12)

                            ' The beam and the combined pad work in series, so the result is
                            ' always below both when both are positive; K_Beam 100 with pad 300
                            ' gives 75.
                            K_Beam_w_pad = 1 / (1 / K_Beam + 1 / sft_Keff_p0)

                            '      natural frequency after damping
                            Freq_Est = 1 / (2 * PI) * (K_Beam_w_pad * (32.2 * 12) / M) ^ 0.5
                            ' The 32.2·12 factor and M cancel between K_Beam and Freq_Est, so
                            ' NF_Ratio equals √K_Ratio; K_Ratio 0.75 gives about 0.866.
                            NF_Ratio = Freq_Est / DynMode.Frequency


                            '      ratio of beams original stiffness to total system stiffness (with pads added)
                            K_Ratio = K_Beam_w_pad / K_Beam


                            '       as RISER_mix1_pipe_v1.3_Damping_Pad_Est_3.xls
                            Bs_Est = -0.0652 * K_Ratio + 0.0654

                            ' Bs_Est above is linear in K_Ratio: 0.75 gives −0.0489 + 0.0654 =
                            ' 0.0165, and K_Ratio 1 gives 0.0002. A softer pad system therefore
                            ' yields more damping.
                            Iter += 1

                        Loop Until Abs(Bs_Est - Bs_New) <= 0.005


                        ' Extra damping added on top of the converged estimate, chosen by support
                        ' type and then stack type. Any pair not listed, including ELASTIC with
                        ' LINED or UnLined, leaves it at its default of 0.
                        Dim Pad_Upper_Limit As Double
                        Select Case Codes.Vortex_STS16.Damp_Criteria.STS_Support
                            Case "RIGID"
                                Select Case Codes.Vortex_STS16.Damp_Criteria.STS_Stack_Type
                                    Case "LINED"
                                        Pad_Upper_Limit = 0.003
                                    Case "UnLined"
                                        Pad_Upper_Limit = 0.002
                                    Case "GUYED"
                                        Pad_Upper_Limit = 0.006

                                End Select
                            Case "ELASTIC"
                                Select Case Codes.Vortex_STS16.Damp_Criteria.STS_Stack_Type
                                    Case "LINED"

                                    Case "GUYED"
                                        Pad_Upper_Limit = 0.006
                                    Case "UnLined"

                                End Select
                        End Select
                        ' For RIGID with LINED, a converged 0.0165 becomes 0.0165 + 0.003 =
                        ' 0.0195.
                        Dim Bdamp As Double = Bs_Est + Pad_Upper_Limit

                        OutputColl.AddBlank()

                        Dim FreqStr As String
                        ' The frequency is formatted for the caller's Units and used in the block
                        ' heading and description.
                        FreqStr = MecaLibrary.MecaUnits.Unit_Hz.SendStrToForm(DynMode.Frequency, Units)

                        Dim Heading As String

                        Heading = "Damping Pad Estimate " & FreqStr & " " & RisFEA.Config.Desc
                        OutputColl.AddHdr(Heading, _
                                          "Estimate the Damping of the Valretro Damping Pad for " & FreqStr & " " & RisFEA.Config.Desc, _
                                          "Proprietary Method Developed by Valretro")


                        OutputColl.AddBlank()
                        OutputColl.Add("Nat Freq", "Natural Frequency", DynMode.Frequency, Units, MecaUnits.Unit_Hz)
                        ' Peffcomp prints lbb/Abp from the last pass, and Pefftens prints the bolt
                        ' count N2, both without units.
                        OutputColl.Add("Peffcomp", "Effective compressive stiffness ", StructStiff, Units, MecaUnits.Unit_None2)
                        OutputColl.Add("Pefftens", "Effective tension stiffness ", N2, Units, MecaUnits.Unit_None2)
                        OutputColl.Add("Kbeam", "Kbeam ", K_Beam, Units, MecaUnits.Unit_UniForce_lb_in)
                        OutputColl.Add("Keffpadcomp", "Keffpadcomp", sft_Keff_ss0, Units, MecaUnits.Unit_UniForce_lb_in)
                        OutputColl.Add("Keffpadtens", "Keffpadtens", Sft_Keff_sw1, Units, MecaUnits.Unit_UniForce_lb_in)
                        OutputColl.Add("Keffpad", "Keffpad", sft_Keff_p0, Units, MecaUnits.Unit_UniForce_lb_in)
                        OutputColl.Add("Kbeam_w_pad", "Kbeam_w_pad", K_Beam_w_pad, Units, MecaUnits.Unit_UniForce_lb_in)
                        OutputColl.Add("Kratio", "Kratio ", K_Ratio, Units, MecaUnits.Unit_None3)
                        OutputColl.Add("NFratio", "NFratio ", NF_Ratio, Units, MecaUnits.Unit_None3)
                        OutputColl.Add("Bdamppad", "Bdamppad ", Bdamp, Units, MecaUnits.Unit_None4)

                        OutputColl.AddBlank()

                        ' One entry per riser; only the smallest entry across risers is kept for
                        ' this mode.
                        bs_List.Add(Bdamp)
                    Next

                    ' Take Min of list
                    Dim Bs_Min As Double = MecaFunctions.Arraylist_Min(bs_List)

                    ' Int drops everything past four decimals, so 0.019587 is stored as 0.0195.
                    ' Int rounds toward negative infinity, so −0.00005 would become −0.0001.
                    ' Bs_Est_List keeps the unrounded minimum, so the summary table can differ
                    ' from the stored value in the fifth decimal.
                    DampCriteria.BS_Manual_List(DynModeNum) = Int(Bs_Min * 10000) / 10000          ' truncate at 4 decimal

                    ' Add the Mode Num
                    ModeNum_List.Add(DynModeNum + 1)
                    ' Mode numbers are listed from 1, while the stored list is indexed from 0.
                    ' Both lists grow once per mode, so their lengths always match for the table.
                    Bs_Est_List.Add(Bs_Min)

                Next


                ' DampCriteria is passed ByRef and leaves the method in MANUAL mode, with
                ' BS_Manual_List holding the truncated minimum for each mode.
                DampCriteria.Criteria_Struc = "MANUAL"

                Tbl_Data = New MecaTables.clsTableData
                With Tbl_Data
                    ' The two columns pair up row by row, mode number with minimum Bs.
                    .Cols.AddCol("Mode", "", MecaUnits.Unit_Integer, HorizontalAlignment.Center, HorizontalAlignment.Center, ModeNum_List, Units, Units)
                    .Cols.AddCol("Bs", "", MecaUnits.Unit_None4, HorizontalAlignment.Right, HorizontalAlignment.Center, Bs_Est_List, Units, Units)
                    .SetAll("Estimated Damp Pad Summary", _
                            "Damping Pad Estimated Damping Summary", _
                            "Min value used for each mode",
                            35, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, False)
                End With
                OutputColl.AddTable(Tbl_Data)


                Return OutputColl

            Catch ex As Exception                               ' definition of excepton

                Throw ex

            End Try

        End Function

    End Class

    ''' <summary>
    ''' Sheet layout for cutting the pad into ring segments. BP supplies the ring's outer and inner
    ''' diameters, and the other properties describe the sheet stock and the cutting allowances.
    ''' </summary>
    Public Class clsDampPadValretro

        '       Sheet diemnsions
        Property Gap As Double
        Property CutBack As Double
        Property Len As Double
        Property Width As Double
        Property NumSeg As Integer

        '       General Calc
        Property BP As Baseplate_Module.clsBaseplate

        ''' <summary>
        ''' _NumSeg arrives as a Double and is converted on assignment to the Integer NumSeg, which
        ''' rounds to the nearest even number on a tie: 2.5 becomes 2 and 3.5 becomes 4.
        ''' </summary>
        Public Sub SetAll(ByVal _Gap As Double, _
                          ByVal _CutBack As Double, _
                          ByVal _Len As Double, _
                          ByVal _Wid As Double, _
                          ByVal _NumSeg As Double, _
                          ByVal _BP As Baseplate_Module.clsBaseplate)

            Gap = _Gap
            CutBack = _CutBack
            Len = _Len
            Width = _Wid
            NumSeg = _NumSeg
            BP = _BP

        End Sub

        ''' <summary>
        ''' Defaults are a 96 × 48 sheet, a 0.25 gap, a 0.03125 cutback and one segment. BP is left
        ''' as Nothing, so it must be set before Estimate_Nesting reads BP.OD.
        ''' </summary>
        Public Sub New()
            Len = 96.0
            Width = 48.0
            Gap = 0.25
            CutBack = 0.03125
            NumSeg = 1
        End Sub

        ''' <summary>
        ''' Derives the geometry of one ring segment from BP and the segment count, then counts how
        ''' many segments fit on a sheet in two orientations. It reports both sheet counts and picks
        ''' the smaller. Every value is also written to the output as it is computed.
        ''' </summary>
        Public Function Estimate_Nesting() As MecaOutput.clsOutput_Collection

            Dim Output As New MecaOutput.clsOutput_Collection

            With Output

                .AddHdr("Damp Pad Nesting", _
                         "Damping Pad Material Estimate", _
                         "")

                .AddBlank()

                .Add("NumSeg", "Number of Segments", Me.NumSeg, "ENGLISH", MecaUnits.Unit_Integer)
                .Add("Gap", "Minimum Gap between segments", Me.Gap, "ENGLISH", MecaUnits.Unit_Len)
                .Add("CutBack", "Cut back on ends of each segment", Me.CutBack, "ENGLISH", MecaUnits.Unit_Len)
                .Add("Len", "Length of Sheet", Me.Len, "ENGLISH", MecaUnits.Unit_Len)
                .Add("Wid", "Width of Sheet", Me.Width, "ENGLISH", MecaUnits.Unit_Len)
                .AddBlank()

                Dim Ro As Double
                ' Ro and Ri are half the baseplate OD and ID, and W is the radial width of the
                ' ring.
                Ro = Me.BP.OD / 2.0
                .Add("Ro", "Outer Radius of Pad", Ro, "ENGLISH", MecaUnits.Unit_Len)
                Dim Ri As Double
                Ri = Me.BP.ID / 2.0
                .Add("Ri", "Inner Radius of Pad", Ri, "ENGLISH", MecaUnits.Unit_Len)
                Dim W As Double
                W = Ro - Ri
                .Add("W", "Width of Pad", W, "ENGLISH", MecaUnits.Unit_Len)
                .AddBlank()

                Dim Chord_Len As Double
                ' Outer circumference shared by NumSeg, less a cutback at each end; Ro 12 with
                ' four segments gives π·24/4 − 0.0625 ≈ 18.787.
                Chord_Len = (PI * (2 * Ro) / Me.NumSeg) - (2 * Me.CutBack)
                .Add("Chord_Len", "Chord Length of Segment at Outer Diameter", Chord_Len, "ENGLISH", MecaUnits.Unit_Len)
                Dim Ang As Double
                ' Arc length over radius gives the angle in radians: 18.787/12 ≈ 1.566 rad, about
                ' 89.7°.
                Ang = Chord_Len / Ro
                .Add("Ang", "Total Angle of Segment", MecaFunctions.RadToDeg(Ang), "ENGLISH", MecaUnits.Unit_Deg)
                .AddBlank()

                Dim Wod As Double
                ' Straight-line widths across the segment ends at the OD and ID; with the numbers
                ' above, about 16.93 and 8.46 for Ri 6.
                Wod = 2 * Ro * Sin(Ang / 2.0)
                .Add("Wod", "Width of Segment at OD", Wod, "ENGLISH", MecaUnits.Unit_Len)
                Dim Wid As Double
                Wid = 2 * Ri * Sin(Ang / 2.0)
                .Add("Wid", "Width of Segment at ID", Wid, "ENGLISH", MecaUnits.Unit_Len)
                .AddBlank()

                Dim Ht As Double
                ' Height of the segment from its outer edge to the inner chord: 12 − 6·cos(0.783)
                ' ≈ 7.75.
                Ht = Ro - (Ri * Cos(Ang / 2.0))
                .Add("Ht", "Vertical Total Height of Segment", Ht, "ENGLISH", MecaUnits.Unit_Len)
                .AddBlank()

                Dim Wa As Double
                ' Half-width at the gap line of the next nested segment: (6 − 0.25)·0.705 ≈ 4.06.
                Wa = (Ri - Me.Gap) * Sin(Ang / 2.0)
                .Add("Wa", "Width of Gap Segment at 2nd Segment", Wa, "ENGLISH", MecaUnits.Unit_Len)
                .AddBlank()

                Dim Ang1 As Double
                ' Asin needs Wa/Ro between −1 and 1, otherwise Ang1 and everything derived from it
                ' become NaN. Here 2·asin(4.06/12) ≈ 0.690 rad.
                Ang1 = 2 * Asin(Wa / Ro)
                .Add("Ang1", "Total Angle for 2nd Segment at the Gap Segment", MecaFunctions.RadToDeg(Ang1), "ENGLISH", MecaUnits.Unit_Deg)
                Dim Va1 As Double
                Va1 = Ro * Cos(Ang1 / 2.0)
                Dim Va As Double
                Va = Ro - Va1
                .Add("Va", "Ver Dist from Gap Segment to OD of 2nd Pad", Va, "ENGLISH", MecaUnits.Unit_Len)
                .Add("Va1", "Ver Dist from Ctr 1 to Gap Segment", Va1, "ENGLISH", MecaUnits.Unit_Len)
                Dim Va2 As Double
                ' Va2 ≈ 6 − 4.25 + 0.25·0.709 ≈ 1.93 and Va ≈ 12 − 11.29 ≈ 0.71, so Gap1 ≈ 1.22 is
                ' the vertical pitch added between nested segments.
                Va2 = Ri - (Ri * Cos(Ang / 2.0)) + (Gap * Cos(Ang / 2.0))
                .Add("Va2", "Ver Dist from Ctr 2 to Gap Segment", Va2, "ENGLISH", MecaUnits.Unit_Len)

                Dim Gap1 As Double
                Gap1 = Va2 - Va
                .Add("Gap1", "Ver Dist from ID of Pad 1 to OD of Pad 2", Gap1, "ENGLISH", MecaUnits.Unit_Len)
                .AddBlank()

                'Number of stacks in the length
                Dim W_Num_Seg As Double
                ' Segments nested along the sheet length, counting the first one: (96 − 0.25 −
                ' 7.75)/(6 + 1.22) + 1 ≈ 13.19.
                W_Num_Seg = ((Me.Len - Gap - Ht) / (W + Gap1)) + 1
                Dim W_Num_Seg1 As Double
                Dim x1 As Double
                x1 = (Me.Width - Me.Gap - Wod)
                ' x1 is the strip left across the width after one segment. With x1 ≈ 30.82 and Ht
                ' 7.75 ≤ 31.07, the strip takes 96/16.93 ≈ 5.67 more segments; otherwise it takes
                ' none.
                If Ht <= Me.Gap + x1 Then
                    W_Num_Seg1 = Me.Len / Wod
                Else
                    W_Num_Seg1 = 0
                End If
                Dim W_NumSegSht As Integer
                ' The two counts are truncated separately before adding: 13 + 5 = 18 per sheet.
                W_NumSegSht = Int(W_Num_Seg) + Int(W_Num_Seg1)

                Dim W_Num_Sht As Double
                ' The Integer division with "/" yields a Double, so four segments need 4/18 ≈
                ' 0.222 sheets, and zero segments per sheet gives Infinity rather than an error.
                W_Num_Sht = Me.NumSeg / W_NumSegSht

                .AddLine("Determine # of Segments that Will fit with Segment Width aligned with Plate Width:", Color.Blue)
                .AddBlank()

                .Add("W_Num_Seg", "Act # of Segments Stacked Along Length", W_Num_Seg, "ENGLISH", MecaUnits.Unit_None2)
                .Add("W_Num_Seg", "Rounded # of Segments Stacked Along Length", Int(W_Num_Seg), "ENGLISH", MecaUnits.Unit_Integer)
                .AddBlank()

                .Add("W_Num_Seg1", "Act # of Segments Fit along Margin", W_Num_Seg1, "ENGLISH", MecaUnits.Unit_None2)
                .Add("W_Num_Seg1", "Rounded # of Segments Fit along Margin", Int(W_Num_Seg1), "ENGLISH", MecaUnits.Unit_Integer)
                .AddBlank()

                .Add("W_NumSegSht", "Number of Segments per Sheet", W_NumSegSht, "ENGLISH", MecaUnits.Unit_Integer)
                .AddBlank()

                .Add("W_Num_Sht", "Number of Sheets", W_Num_Sht, "ENGLISH", MecaUnits.Unit_None2)
                .AddBlank()

                'Number of stacks across
                Dim L_NumSegLen As Double
                ' Second orientation: columns of Wod + Gap along the length and rows of Ht + Gap
                ' across the width, with each count truncated before multiplying.
                L_NumSegLen = (Me.Len / (Wod + Me.Gap))
                Dim L_NumSegWid As Double
                L_NumSegWid = (Me.Width / (Ht + Me.Gap))
                Dim L_NumSegSht As Integer
                L_NumSegSht = Int(L_NumSegLen) * Int(L_NumSegWid)
                Dim L_Num_Sht As Double
                L_Num_Sht = Me.NumSeg / L_NumSegSht

                .AddLine("Determine # of Segments that Will fit with Segment Width aligned with Plate Length:", Color.Blue)
                .AddBlank()

                .Add("L_NumSegLen", "Act # of Segments Stacked Along Length", L_NumSegLen, "ENGLISH", MecaUnits.Unit_None2)
                .Add("L_NumSegLen", "Rounded # of Segments Stacked Along Length", Int(L_NumSegLen), "ENGLISH", MecaUnits.Unit_Integer)
                .AddBlank()

                .Add("L_NumSegWid", "Act # of Segments Stacked Along Width", L_NumSegWid, "ENGLISH", MecaUnits.Unit_None2)
                .Add("L_NumSegWid", "Rounded # of Segments Stacked Along Width", Int(L_NumSegWid), "ENGLISH", MecaUnits.Unit_Integer)
                .AddBlank()

                .Add("L_NumSegSht", "Number of Segments per Sheet", L_NumSegSht, "ENGLISH", MecaUnits.Unit_Integer)
                .AddBlank()

                .Add("L_Num_Sht", "Number of Sheets", L_Num_Sht, "ENGLISH", MecaUnits.Unit_None2)
                .AddBlank()
                Dim Num_Sheets As Double

                ' The orientation needing fewer sheets wins; equal counts go to the length layout.
                If W_Num_Sht < L_Num_Sht Then
                    Num_Sheets = W_Num_Sht
                    .AddLine("Best Option is the Put Segments Width Across Width:", Color.Blue)
                Else
                    Num_Sheets = L_Num_Sht
                    .AddLine("Best Option is the Put Segments Width Across Length:", Color.Blue)
                End If

                .AddBlank()
                .Add("Num_Sheets", "Number of Sheets", Num_Sheets, "ENGLISH", MecaUnits.Unit_None2)

            End With

            Return Output

        End Function

    End Class

    ''' <summary>
    ''' Tuned liquid damper occupying the stack from Bot to Top, with a radial Width and a platform
    ''' flag. Its weight is the sum of the steel and fluid parts, and Wt() derives it on demand.
    ''' </summary>
    Public Class clsTLD

        Public Bot As Double                                ' holds the height of the stack (input)
        Public Top As Double                                ' holds the height of the stack (input)
        Public Width As Double                              ' holds the damping width (input)
        Public Ht As Double                                 ' holds the height
        Public Plat As Integer                              ' holds whether or not there is a  platorm
        Public Elev_Adj As Double

        Public Weight_Fluid As Double                       ' holds the weight of the fluid
        Public Weight_Steel As Double


        ''' <summary>
        ''' Extract False passes every field under "_TLD_" keys. Extract True trims the damper to
        ''' the BotEl–TopEl band and writes its elevations relative to BotEl.
        ''' </summary>
        Public Sub FileIO(ByVal Variable As String, _
                          ByVal objSR As StreamReader, _
                          ByVal objSW As StreamWriter, _
                          ByVal ReadOrWrite As String, _
                          ByVal Extract As Boolean, _
                          ByVal TopEl As Double, _
                          ByVal BotEl As Double)

            Try

                If Extract = False Then

                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TLD_Bot", Bot, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TLD_Top", Top, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TLD_Width", Width, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TLD_Ht", Ht, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TLD_Wt", Wt, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TLD_Plat", Plat, 0)


                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_Steel_Weight", Weight_Steel, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_Fluid_Weight", Weight_Fluid, 0)

                Else

                    ' A damper wholly below or above the band is skipped. When it crosses one
                    ' edge, that end is moved onto the edge, and this changes the object's own Bot
                    ' or Top. For example, BotEl 50, TopEl 100, Bot 40 and Top 70 turn Bot into
                    ' 50.
                    If Top <= BotEl Then
                        Exit Sub
                    ElseIf Bot >= TopEl Then
                        Exit Sub
                    ElseIf Top <= TopEl And Bot < BotEl Then
                        Bot = BotEl
                    ElseIf Top > TopEl And Bot > BotEl Then
                        Top = TopEl
                    End If

                    ' Continuing that example, 0 and 20 are written. Keys here end in an extra
                    ' underscore, unlike the keys used when Extract is False.
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TLD_Bot_", Bot - BotEl, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TLD_Top_", Top - BotEl, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TLD_Width_", Width, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TLD_Ht_", Ht, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TLD_Wt_", Wt, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TLD_Plat_", Plat, False)

                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_Steel_Weight", Weight_Steel, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_Fluid_Weight", Weight_Fluid, 0)

                End If

            Catch ex As Exception                               ' definition of excepton

                Throw ex

            End Try

        End Sub

        ''' <summary>
        ''' Copies the input fields, and Wt() on the copy recomputes the same total. The copy's
        ''' Elev_Adj stays 0.
        ''' </summary>
        Public Function Clone() As clsTLD

            Dim Inst As New clsTLD

            With Inst
                .Bot = Me.Bot
                .Top = Me.Top
                .Width = Me.Width
                .Ht = Me.Ht
                .Plat = Me.Plat
                .Weight_Steel = Me.Weight_Steel
                .Weight_Fluid = Me.Weight_Fluid


            End With

            Return Inst

        End Function


        ''' <summary>
        ''' Top comes first, then Bot.
        ''' </summary>
        Public Function Arraylist_Elev() As ArrayList

            Dim Inst As New ArrayList

            Inst.Add(Top)
            Inst.Add(Bot)

            Return Inst

        End Function

        ''' <summary>
        ''' Shifts Top and Bot by RefElevs.Elev_Adj only for display; the stored values are
        ''' unchanged.
        ''' </summary>
        Public Function Generate_Output(ByVal Units As String, _
                                        ByVal RefElevs As Meca_RefElevs.clsRefElevs) As MecaOutput.clsOutput_Collection

            Dim OutputColl As New MecaOutput.clsOutput_Collection

            Try

                OutputColl.AddHdr("Tuned Liquid Damper", "Tuned Liquid Damper:", "")

                OutputColl.Add("ElTop", "Top Elevation of Damper", Top + RefElevs.Elev_Adj, "ENGLISH", MecaUnits.Unit_Elev)
                OutputColl.Add("ElBot", "Bottom Elevation of Damper", Bot + RefElevs.Elev_Adj, "ENGLISH", MecaUnits.Unit_Elev)

                OutputColl.Add("Wid", "Width of Damper (OD of shell to OD of Damper)", Me.Width, "ENGLISH", MecaUnits.Unit_Elev)
                OutputColl.Add("Steel", "Steel Weight of Damper", Me.Weight_Steel, "ENGLISH", MecaUnits.Unit_Wt)
                OutputColl.Add("Fluid", "Fluid Weight of Damper", Me.Weight_Fluid, "ENGLISH", MecaUnits.Unit_Wt)
                OutputColl.Add("Total", "Total Weight of Damper (Fluid + Steel)", Me.Wt, "ENGLISH", MecaUnits.Unit_Wt)
                ' Only a Plat of exactly 1 prints the platform line; every other value prints the
                ' other message.
                If Me.Plat = 1 Then

                    OutputColl.AddLine("  --> The damper will also be used as a platform", MecaGeneral.ColorNorm, HorizontalAlignment.Left, 0)

                Else

                    OutputColl.AddLine("  --> The damper will Not be utilized as a platform", MecaGeneral.ColorNorm, HorizontalAlignment.Left, 0)

                End If

                Return OutputColl

            Catch ex As Exception                               ' definition of excepton

                Throw (ex)

            End Try

        End Function

        ' Currently the TLD damper does not consider the wind area
        ' of the damper, because the baseplate is detailed so that it
        ' tucks within the shell of the cone, therefore this is not taking
        ' into the account the wind area formed by the baseplate and the 
        ' lip midway not the cone.  The diameter of the cone will also change...


        ' Bottom Elev = Top of the baseplate


        Public Function WindArea(ByRef RisElems As Riser_Elements.clsRisElem_Collection, _
                                 ByVal Units As String) As MecaOutput.clsOutput_Collection

            ' Adds the damper's wind area, and optionally a platform's, straight onto Attach of
            ' the elements in RisElems. It returns only a report of the values used.
            Dim OutputColl As New MecaOutput.clsOutput_Collection
            Dim TopIndex, BotIndex, Index As Integer
            Dim Cf As Double

            Try

                TopIndex = 0
                BotIndex = 0


                OutputColl.AddLine("Wind Area: Tuned Liquid Damper (TLD)")
                OutputColl.AddLine("    Included in Attachment column")
                OutputColl.AddBlank()

                Dim Cf_LandP As Double
                Dim PlatArea As Double
                Dim RadiusCyl As Double

                ' Plat of −1, the Integer value of a VB True, adds a platform band reaching 3
                ' above Top.
                If Me.Plat = -1 Then


                    ' The loop runs from the index for the higher elevation to the index for the
                    ' lower one, so it visits elements only when FindIndex gives higher elevations
                    ' smaller indices.
                    TopIndex = RisElems.FindIndex(Me.Top + 3.0)
                    BotIndex = RisElems.FindIndex(Me.Top)

                    For Index = TopIndex To BotIndex

                        With RisElems(Index)
                            With .WindAreas

                                ' Platform sits on TOP of the damper
                                ' therefore DamperElev + 3 feet to the top
                                ' ONLY 


                                RadiusCyl = RisElems(Index).OD

                                ' Only want the additional portion from Cf_Riser to 
                                ' Cf_LandP
                                Cf_LandP = .Cf_LandP
                                Dim PlatEst As New clsPlatform

                                ' Platform area is computed per element from that element's
                                ' Cf_LandP and OD; the values reported below are those of the last
                                ' element visited.
                                PlatArea = PlatEst.Wind_Area(Cf_LandP, RadiusCyl)

                                ' Reset the wind area to reflect the original area from the damper
                                ' and the platform wind area
                                .Attach = .Attach + PlatArea

                            End With
                        End With

                    Next Index

                    OutputColl.AddLine("    Platform on top of TLD")
                    OutputColl.Add("ElTop", "Top Elevation of Platform", (Me.Top + 3.0), "ENGLISH", MecaUnits.Unit_Elev)
                    OutputColl.Add("ElBot", "Bot Elevation of Platform", (Me.Top + 3.0), "ENGLISH", MecaUnits.Unit_Elev)

                    OutputColl.Add("Cf_LP", "Shape Factor for Platform", Cf_LandP, "ENGLISH", MecaUnits.Unit_None3)
                    OutputColl.Add("PlatArea", "Wind Area of Platform", PlatArea, "ENGLISH", MecaUnits.Unit_Len_Big_2)
                    OutputColl.AddBlank()

                End If

                ' The damper body runs from the element at Top down to the one just before the
                ' index for Bot, so that last element gets no area.
                TopIndex = RisElems.FindIndex(Me.Top)
                BotIndex = RisElems.FindIndex(Me.Bot) - 1

                For Index = TopIndex To BotIndex


                    With RisElems(Index)
                        With .WindAreas

                            Cf = .Cf_Riser

                            ' Width is radial, so both sides are counted: Width 3 with Cf 0.7 adds
                            ' 4.2 to each element's Attach.
                            .Attach = .Attach + 2 * Me.Width * Cf

                        End With
                    End With
                Next Index

                OutputColl.Add("Width", "Radial Width of Damper", Me.Width, "ENGLISH", MecaUnits.Unit_Len_Big)
                ' Cf reported is the last element's; if the loop ran no times it is still 0, and
                ' so is the reported area.
                OutputColl.Add("Shape Fac", "Shape Factor of Cylinder", Cf, "ENGLISH", MecaUnits.Unit_None3)
                OutputColl.Add("WindArea", "2 * Width * Cf  (Riser accounted for already)", 2 * Me.Width * Cf, "ENGLISH", MecaUnits.Unit_WindArea)



                Return OutputColl

            Catch ex As Exception                               ' definition of excepton

                Throw (ex)

            End Try


        End Function

        ' Wt = Weight_Fluid + Weight_Steel

        Public Function Wt() As Double

            ' Total damper weight, steel plus fluid, recomputed on every call.
            Return Weight_Fluid + Weight_Steel

        End Function

    End Class


    ''' <summary>
    ''' Tuned mass damper: a pendulum mass hanging Pend_Length below Elev, with its own diameter,
    ''' height and weight. The collection's wind-area and output methods skip entries whose ModeType
    ''' is "No".
    ''' </summary>
    Public Class clsTMD

        Public Elev As Double           'elevation
        Public Pend_Length As Double
        Public Mass_OD As Double        ' pendulum diameter
        Public Mass_Ht As Double        'pendulum height
        Public Wt As Double             'stack weight
        Public ModeType As String

        Public Structural_Damping As Double

        Public Effective_Spring_Stiffness As Double

        Public Elev_Adj As Double


        ''' <summary>
        ''' Sets the geometry and weight only; ModeType, Structural_Damping and
        ''' Effective_Spring_Stiffness are untouched.
        ''' </summary>
        Public Sub SetAll(ByVal _Elev As Double, _
                          ByVal _Pend_Length As Double, _
                          ByVal _Mass_OD As Double, _
                          ByVal _Mass_Ht As Double, _
                          ByVal _Wt As Double)

            Elev = _Elev
            Pend_Length = _Pend_Length
            Mass_OD = _Mass_OD
            Mass_Ht = _Mass_Ht
            Wt = _Wt

        End Sub

        ''' <summary>
        ''' Same as the five-argument form, and also sets Structural_Damping and
        ''' Effective_Spring_Stiffness.
        ''' </summary>
        Public Sub SetAll(ByVal _mode As String, _
                          ByVal _Elev As Double, _
                          ByVal _Pend_Length As Double, _
                          ByVal _Mass_OD As Double, _
                          ByVal _Mass_Ht As Double, _
                          ByVal _Wt As Double, _
                          ByVal _Structural_Damping As Double, _
                          ByVal _Effective_Spring_Stiffness As Double)

            Elev = _Elev
            Pend_Length = _Pend_Length
            Mass_OD = _Mass_OD
            Mass_Ht = _Mass_Ht
            Wt = _Wt
            Structural_Damping = _Structural_Damping
            Effective_Spring_Stiffness = _Effective_Spring_Stiffness

        End Sub


        ''' <summary>
        ''' Single-item persistence without index suffixes. The collection's FileIO writes the
        ''' indexed keys instead.
        ''' </summary>
        Public Sub FileIO(ByVal Variable As String, _
                          ByVal objSR As StreamReader, _
                          ByVal objSW As StreamWriter, _
                          ByVal ReadOrWrite As String, _
                          ByVal Extract As Boolean, _
                          ByVal TopEl As Double, _
                          ByVal BotEl As Double)
            Try

                If Extract = False Then

                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Elev", Elev, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Pend_Length", Pend_Length, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Mass_OD", Mass_OD, 0)         '      pendulum diameter
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Mass_Ht", Mass_Ht, 0)          '      pendulum height
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Wt", Wt, 0)                     '      stack weight

                Else

                    ' Extract keeps a TMD only when BotEl < Elev ≤ TopEl, so one at exactly BotEl
                    ' goes to the segment below. BotEl 50, TopEl 100 and Elev 80 write 30.
                    If Elev > TopEl Or Elev <= BotEl Then Exit Sub

                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Elev", Elev - BotEl, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Pend_Length", Pend_Length, 0)
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Mass_OD", Mass_OD, 0)          '      pendulum diameter
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Mass_Ht", Mass_Ht, 0)          '      pendulum height
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Wt", Wt, 0)                     '      stack weight

                End If

            Catch ex As Exception                               ' definition of excepton

                Throw ex

            End Try

        End Sub

        ''' <summary>
        ''' Field-by-field copy into a new instance, ModeType included.
        ''' </summary>
        Public Function Clone() As clsTMD

            Dim Inst As New clsTMD

            With Inst
                .Elev = Me.Elev
                .Pend_Length = Me.Pend_Length
                .Mass_OD = Me.Mass_OD
                .Mass_Ht = Me.Mass_Ht
                .Wt = Me.Wt
                .ModeType = Me.ModeType
                .Structural_Damping = Me.Structural_Damping
                .Effective_Spring_Stiffness = Me.Effective_Spring_Stiffness

            End With

            Return Inst

        End Function


        ''' <summary>
        ''' One entry, the pivot elevation.
        ''' </summary>
        Public Function Arraylist_Elev() As ArrayList

            Dim Inst As New ArrayList

            Inst.Add(Elev)

            Return Inst

        End Function


    End Class


    ''' <summary>
    ''' Rotational stiffness helpers for a pendulum damper. Each stiffness is a spring term
    ''' Kmult·Ks·h² plus a pendulum term ma·g·z, available for scalars, vectors and matrices.
    ''' </summary>
    Public Class clsTMDValretro

        Property MassRatio As Double

        Property StrucDamp As Double

        Property Drod As Double

        Property fn_lwr As Double

        Property fn_Upr As Double


        '   Rotational spring stiffness of the pendulum
        '   Inputs pendulum mass and Length to center of mass

        Private Function Krot_pendulum(ByVal ma As Double, _
                                           ByVal z As Double) As Double
            Dim g = 32.2

            ' g is fixed at 32.2; ma 10 and z 2 give 644.
            Krot_pendulum = ma * g * z

        End Function

        '   Rotational spring stiffness of the beam at the pendulum pivot point
        Private Function Krot_spring(ByVal Kmult As Double, _
                                     ByVal h As Double, _
                                     ByVal Ks As Double) As Double
            'h is distance from pivot to center of mass
            Dim tmp_double As Double
            ' Kmult 1, Ks 100 and h 2 give 400.
            tmp_double = (Kmult * Ks * (h ^ 2))
            Krot_spring = tmp_double
        End Function

        Private Function Krot_spring(ByVal Kmult As Double, _
                                     ByVal h As Double, _
                                     ByVal Ks_vec As Vector) As Vector

            Dim Krot_vec As New Vector

            ' Element-by-element version; each entry goes through the scalar overload.
            For i As Integer = 0 To Ks_vec.Length - 1

                Dim Ks As Double
                Ks = Ks_vec(i)

                Krot_vec(i) = Krot_spring(Kmult, h, Ks)
            Next

            Return Krot_vec

        End Function
        Private Function Krot_spring(ByVal Kmult As Double, _
                                     ByVal h As Double, _
                                     ByVal Ks_mat As Matrix) As Matrix

            Dim Krot_mat As New Matrix
            ' Matrix version: every (row, column) entry goes through the scalar overload.
            For j As Integer = 0 To Ks_mat.Rows - 1

                For i As Integer = 0 To Ks_mat.Cols - 1

                    Dim Ks As Double
                    Ks = Ks_mat(j, i)

                    Krot_mat(j, i) = Krot_spring(Kmult, h, Ks)
                Next

            Next

            Return Krot_mat

        End Function
        ''' <summary>
        ''' Builds a one-row result: for each column it adds the row-0 spring value once per row, so
        ''' Rows = 3 gives three times Kmult·h²·Ktot(0, i). Rows other than 0 are counted but not
        ''' read.
        ''' </summary>
        Private Function Krot_spring_ring(ByVal Kmult As Double, _
                                     ByVal h As Double, _
                                     ByVal Ktot_Mat As Matrix) As Matrix

            Dim Ring_mat As New Matrix
            For i As Integer = 1 To Ktot_Mat.Cols

                Ring_mat(0, i - 1) = 0

                For j As Integer = 1 To Ktot_Mat.Rows

                    Ring_mat(0, i - 1) = Ring_mat(0, i - 1) + Krot_spring(Kmult, h, Ktot_Mat(0, i - 1))

                Next

            Next

            Return Ring_mat

        End Function

        '   Combines the two rotational stiffness terms
        '   (spring + pendulum) at the pendulum-beam location.
        Private Function Kat(ByVal Kmult As Double, _
                             ByVal Ks_mat As Matrix, _
                             ByVal ma As Double, _
                             ByVal z As Double, _
                             ByVal h As Double) As Matrix


            Dim Kat_mat As New Matrix

            For j As Integer = 0 To Ks_mat.Rows - 1

                For i As Integer = 0 To Ks_mat.Cols - 1

                    ' Kmult 1, Ks 100, h 2, ma 10 and z 2 give 400 + 644 = 1044 in every cell.
                    Kat_mat(j, i) = Krot_spring(Kmult, h, Ks_mat(j, i)) + Krot_pendulum(ma, z)

                Next

            Next

            Return Kat_mat

        End Function
        ''' <summary>
        ''' One-row matrix holding N copies of f, so N = 3 gives [f f f].
        ''' </summary>
        Private Function fmatrix(ByVal f As Double, ByVal N As Double) As Matrix
            Dim F_mat As New Matrix
            For i As Integer = 1 To N
                F_mat(0, CInt(i - 1)) = f
            Next

            Return F_mat

        End Function
        Private Function Kat_ring(ByVal Kmult As Double, _
                             ByVal Ktot_mat As Matrix, _
                             ByVal ma As Double, _
                             ByVal z As Double, _
                             ByVal h As Double) As Matrix


            ' Each pass rebuilds the ring terms and replaces Kat_ring, so the value returned is
            ' the one built for the last column. The width of the pendulum row is taken from the
            ' value Ktot_mat(0, tmp).
            Kat_ring = New Matrix

            For i As Integer = 1 To Ktot_mat.Cols

                Dim tmp As Integer
                tmp = i - 1

                Dim KringTmp As Matrix
                KringTmp = Krot_spring_ring(Kmult, h, Ktot_mat)

                Dim Bar_mat As Matrix
                Bar_mat = fmatrix(Krot_pendulum(ma, z), Ktot_mat(0, tmp))

                Kat_ring = KringTmp + Bar_mat

            Next

        End Function


    End Class


    ''' <summary>
    ''' Ordered list of clsTMD items for one stack, with indexed file persistence, a summary table
    ''' and wind-area updates.
    ''' </summary>
    Public Class clsTMD_Collection : Inherits CollectionBase

        ''' <summary>
        ''' The new collection holds the same clsTMD objects, not copies, so changing an item
        ''' through either collection changes it in both.
        ''' </summary>
        Public Function Clone() As clsTMD_Collection

            Dim Inst As New clsTMD_Collection

            For Each Item As clsTMD In List
                Inst.Add(Item)
            Next

            Return Inst

        End Function

        Public Sub Add(ByVal Inst As clsTMD)
            List.Add(Inst)
        End Sub

        ''' <summary>
        ''' Builds an item through the eight-argument SetAll and appends it.
        ''' </summary>
        Public Sub Add(ByVal _mode As String, _
                          ByVal _Elev As Double, _
                          ByVal _Pend_Length As Double, _
                          ByVal _Mass_OD As Double, _
                          ByVal _Mass_Ht As Double, _
                          ByVal _Wt As Double, _
                          ByVal _Structural_Damping As Double, _
                          ByVal _Effective_Spring_Stiffness As Double)


            Dim Inst As New clsTMD

            Inst.SetAll(_mode, _Elev, _Pend_Length, _Mass_OD, _Mass_Ht, _Wt, _Structural_Damping, _Effective_Spring_Stiffness)

            List.Add(Inst)

        End Sub

        ''' <summary>
        ''' An index past the end returns Nothing instead of throwing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As clsTMD
            Get

                If Index > List.Count - 1 Then Return Nothing

                Return CType(List.Item(Index), clsTMD)

            End Get

        End Property


        ''' <summary>
        ''' Two layouts are handled: an older single-TMD layout and a counted layout in which each
        ''' field key ends in the item's index.
        ''' </summary>
        Public Sub FileIO(ByVal Variable As String, _
                        ByVal objSR As StreamReader, _
                        ByVal objSW As StreamWriter, _
                        ByVal ReadOrWrite As String, _
                        ByVal Extract As Boolean, _
                        ByVal TopEl As Double, _
                        ByVal BotEl As Double)

            Try

                If Extract = False Then


                    ' TMD backward file compatibility...

                    If Meca_Version.Ver.VerNum() <= 5478 Then

                        ' Version of Valretro before 5.0


                        '   Need to read file without multiples occurences in the file...

                        Dim Item As New clsTMD

                        ' The branch is chosen by Valretro_Version.Ver.VerNum(), which reads
                        ' nothing from this file. In the single-TMD format the keys carry no
                        ' index. ModeType becomes "Yes" only when Elev and Wt are both positive;
                        ' otherwise it stays Nothing, which the output and wind-area methods do
                        ' not treat as "No".
                        With Item

                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Elev", .Elev, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Pend_Length", .Pend_Length, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Mass_OD", .Mass_OD, 0)         '      pendulum diameter
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Mass_Ht", .Mass_Ht, 0)          '      pendulum height
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Wt", .Wt, 0)                     '      stack weight


                            If .Elev > 0 And .Wt > 0 Then

                                .ModeType = "Yes"

                            End If

                        End With

                        ' On READ one item is always appended, even when all its values were read
                        ' as zeros.
                        If ReadOrWrite = "READ" Then Me.Add(Item)

                    Else

                        ' Version of Valretro after 5.0

                        Dim TMDNum As Integer = 0

                        ' On WRITE the count comes from the list. On READ TMDNum starts at 0 and
                        ' takes the count stored under "_TMD_Num", which then drives the loop.
                        If ReadOrWrite = "WRITE" Then TMDNum = Me.List.Count

                        LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Num", TMDNum, 0)

                        If TMDNum > 0 Then

                            For Index As Integer = 0 To TMDNum - 1

                                Dim Item As New clsTMD

                                If ReadOrWrite = "WRITE" Then

                                    ' WRITE persists the existing item, while READ fills the blank
                                    ' one created just above.
                                    Item = List(Index)

                                Else

                                    ' New
                                End If

                                With Item

                                    Dim IndexStr As String
                                    ' Str puts a leading space before non-negative numbers, so
                                    ' trimming gives keys such as "_TMD_Elev_0".
                                    IndexStr = LTrim(RTrim(Str(Index)))

                                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_ModeType_" & IndexStr, .ModeType, 0)
                                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Elev_" & IndexStr, .Elev, 0)
                                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Pend_Length_" & IndexStr, .Pend_Length, 0)
                                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Mass_OD_" & IndexStr, .Mass_OD, 0)         '      pendulum diameter
                                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Mass_Ht_" & IndexStr, .Mass_Ht, 0)          '      pendulum height
                                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Wt_" & IndexStr, .Wt, 0)                     '      stack weight

                                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Structural_Damping_" & IndexStr, .Structural_Damping, 0)
                                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Effective_Spring_Stiffness_" & IndexStr, .Effective_Spring_Stiffness, 0)

                                End With

                                ' READ appends to whatever the collection already holds; existing
                                ' entries are not cleared first.
                                If ReadOrWrite = "READ" Then Me.Add(Item)

                            Next

                        End If

                    End If

                Else

                    Dim TMD_Coll As New clsTMD_Collection

                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Num", TMD_Coll.Count, 0)


                    For Index As Integer = 0 To TMD_Coll.Count - 1

                        With TMD_Coll.List(Index)

                            If .Elev > TopEl Or .Elev <= BotEl Then Exit Sub

                            Dim IndexStr As String
                            IndexStr = LTrim(RTrim(Str(Index)))

                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_ModeType_" & IndexStr, .ModeType, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Elev_" & IndexStr, .Elev - BotEl, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Pend_Length_" & IndexStr, .Pend_Length, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Mass_OD_" & IndexStr, .Mass_OD, 0)         '      pendulum diameter
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Mass_Ht_" & IndexStr, .Mass_Ht, 0)          '      pendulum height
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Wt_" & IndexStr, .Wt, 0)                     '      stack weight
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Structural_Damping_" & IndexStr, .Structural_Damping, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Variable & "_TMD_Effective_Spring_Stiffness_" & IndexStr, .Effective_Spring_Stiffness, 0)

                        End With

                    Next

                End If

            Catch ex As Exception                               ' definition of excepton

                Throw ex

            End Try

        End Sub

        ''' <summary>
        ''' Lists every TMD not marked "No" in one table, in list order, with stored elevations
        ''' shown unshifted.
        ''' </summary>
        Public Function Generate_Output(ByVal Units As String, _
                                        ByVal RefElevs As Meca_RefElevs.clsRefElevs) As MecaOutput.clsOutput_Collection

            Dim OutputColl As New MecaOutput.clsOutput_Collection

            Try

                OutputColl.AddHdr("    Tuned Mass Damper", "Tuned Mass Damper:", "", "NEUTRAL", HorizontalAlignment.Left)

                Dim Elevs As New ArrayList
                Dim PendLen As New ArrayList
                Dim Dmasss As New ArrayList
                Dim Hmasss As New ArrayList
                Dim Wts As New ArrayList


                For Index As Integer = 0 To List.Count - 1      ' for TMD in TMD list

                    Dim TMD As clsTMD
                    TMD = List(Index)

                    ' The comparison lower-cases both sides, so "NO" and "no" are skipped as well.
                    If LCase(TMD.ModeType) = LCase("No") Then Continue For


                    Elevs.Add(TMD.Elev)
                    PendLen.Add(TMD.Pend_Length)
                    Dmasss.Add(TMD.Mass_OD)
                    Hmasss.Add(TMD.Mass_Ht)
                    Wts.Add(TMD.Wt)

                Next

                Dim Tbl_Data As New MecaTables.clsTableData

                With Tbl_Data
                    ' Elevation, pendulum length, mass OD and mass height all use the elevation
                    ' unit; weight uses the weight unit.
                    .Cols.AddCol("Elevation", "", MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Elevs, "ENGLISH", Units)
                    .Cols.AddCol("Lpend", "", MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, PendLen, "ENGLISH", Units)
                    .Cols.AddCol("Dmass", "", MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Dmasss, "ENGLISH", Units)
                    .Cols.AddCol("Hmass", "", MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Hmasss, "ENGLISH", Units)
                    .Cols.AddCol("Wt", "", MecaUnits.Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, Wts, "ENGLISH", Units)
                    .SetAll("    ", "", "", _
                            4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, _
                            True, False, False, True, True, HorizontalAlignment.Left)

                End With
                OutputColl.AddTable(Tbl_Data)

            Catch ex As Exception                               ' definition of excepton
                Throw (ex)
            End Try

            Return OutputColl

        End Function

        ''' <summary>
        ''' For each TMD not marked "No", it widens Attach at the pivot element and across the band
        ''' the pendulum mass hangs in. Each TMD adds one row to the returned table.
        ''' </summary>
        Public Function WindArea(ByRef RisElems As Riser_Elements.clsRisElem_Collection, _
                                 ByVal Units As String) As MecaOutput.clsOutput_Collection

            Dim OutputColl As New MecaOutput.clsOutput_Collection

            Try


                Dim Elevs As New ArrayList
                Dim Elevs2 As New ArrayList
                Dim Dmasss As New ArrayList
                Dim Cfs As New ArrayList
                Dim Wind_Areas As New ArrayList

                Dim PendLen As Double
                Dim D_OD As Double
                Dim Cf As Double


                For Each TMD As clsTMD In Me.List    ' for TMD in TMD list


                    If LCase(TMD.ModeType) = LCase("No") Then Continue For

                    Dim Index As Integer
                    ' Element containing the pivot elevation; its OD is D_OD, used for every area
                    ' term of this TMD.
                    Index = RisElems.FindIndex(TMD.Elev)

                    With RisElems(Index)

                        With .WindAreas

                            D_OD = RisElems(Index).OD
                            ' Precedence makes this Attach + Mass_OD − D_OD, with no shape factor:
                            ' a 6 mass in a 4 shell adds 2.
                            .Attach = .Attach + TMD.Mass_OD - (D_OD * 0.5) * 2

                            ' Pendulum Calc
                            Dim TopIndex, BotIndex, Index_IN As Integer
                            ' The mass spans from Elev − Pend_Length down by Mass_Ht: Elev 100,
                            ' Pend_Length 10 and Mass_Ht 4 give 90 down to 86. As with the TLD,
                            ' the loop runs only when the higher elevation has the smaller index.
                            TopIndex = RisElems.FindIndex(TMD.Elev - TMD.Pend_Length)
                            BotIndex = RisElems.FindIndex(TMD.Elev - TMD.Pend_Length - TMD.Mass_Ht)

                            For Index_IN = TopIndex To BotIndex


                                With RisElems(Index_IN)
                                    With .WindAreas
                                        PendLen = RisElems(Index_IN).OD
                                        Cf = .Cf_Riser
                                        ' Each element in the band uses its own Cf but the pivot's
                                        ' D_OD, so a mass narrower than the pivot shell would add
                                        ' a negative area.
                                        .Attach = .Attach + (TMD.Mass_OD - D_OD) * Cf        ' has diameter of pendulum

                                    End With
                                End With
                            Next Index_IN

                            Elevs.Add(TMD.Elev - TMD.Pend_Length)
                            Elevs2.Add(TMD.Elev - TMD.Pend_Length - TMD.Mass_Ht)
                            Dmasss.Add(TMD.Mass_OD)
                            Cfs.Add(Cf)
                            ' The tabulated area uses the Cf of the last band element, or 0 if the
                            ' band loop did not run.
                            Wind_Areas.Add((TMD.Mass_OD - D_OD) * Cf)


                        End With
                    End With

                Next

                ' The header is added after the loop, so it comes directly before the table in the
                ' output.
                OutputColl.AddHdr("    Tuned Mass Damper (TMD)", "    Wind Area: Tuned Mass Damper (TMD)", "", "NEUTRAL", HorizontalAlignment.Left)
                OutputColl.AddLine(" Wind area accounted for as an Attachment")
                OutputColl.AddBlank()

                Dim Tbl_Data As New MecaTables.clsTableData

                With Tbl_Data
                    .Cols.AddCol("TopElev", "", MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Elevs, "ENGLISH", Units)
                    .Cols.AddCol("BotElev", "", MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Elevs2, "ENGLISH", Units)
                    .Cols.AddCol("MassOD", "", MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Dmasss, "ENGLISH", Units)
                    .Cols.AddCol("ShapeFac", "", MecaUnits.Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Cfs, "ENGLISH", Units)
                    .Cols.AddCol("WindArea", "", MecaUnits.Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, Wind_Areas, "ENGLISH", Units)
                    .SetAll("    ", "", "", _
                            4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, _
                            True, False, False, True, True, HorizontalAlignment.Left)

                End With
                OutputColl.AddTable(Tbl_Data)


            Catch ex As Exception                               ' definition of excepton
                Throw (ex)
            End Try

            Return OutputColl

        End Function

    End Class


#End Region


End Module
