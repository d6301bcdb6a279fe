' Builds the riser's wind-area report and the structural model's joints and members. CalcWindArea
' stores a shape factor and a projected area per unit length on each riser element's WindAreas. It
' gathers the component tables from ladders, platforms, piping, attachments, vortex devices and
' baseplate, then sums area times element length into a summary table that goes ahead of those
' tables. SetupJointsMembers_Riser empties the joint and member collections and rebuilds them from
' element elevations, with Calc_Memb_Sect_Props filling each riser member's section and material
' data. SetupJointsMembers_Guys only appends guy joints and members, so it belongs after the riser
' setup, whose Clear calls would discard them.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math

Imports Bluebit.MatrixLibrary

Imports devDept
Imports devDept.CadApiCore
Imports devDept.CadApi3DBase
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Eyeshot.Translators

Imports System.Data.OleDb

Imports MecaLibrary
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.ValretroNotes
Imports MecaLibrary.ValretroFEA
Imports MecaLibrary.ValretroCAD
Imports MecaLibrary.ValretroExcel
Imports BribeLor.ExtensionMethods

Imports MecaLibrary.Riser_Diameters
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.Valretro_Springs
Imports MecaLibrary.Meca_RefElevs
Imports MecaLibrary.Module_Guys
Imports MecaLibrary.Module_WindAreas
Imports MecaLibrary.MecaTables.Template
Imports MecaLibrary.MecaOutput.Presenter
Imports MecaLibrary.MecaTables.Load_Case
Imports MecaLibrary.MecaTables.Styles
Imports MecaLibrary.Scaling
Imports MecaLibrary.Steps
Imports MecaLibrary.Helpers
Imports IxmeTo.Cs_Cvr
Imports IxmeTo.GenAttachConc
Imports IxmeTo.Damp_Criteria_Module
Imports IxmeTo.Module_Strake
Imports IxmeTo.GenAttachUni
Imports IxmeTo.VerStiff_Module
Imports IxmeTo.Module_Guys
Imports IxmeTo.Module_Damping
Imports IxmeTo.Platform_Module
Imports IxmeTo.Baseplate_Module
Imports IxmeTo.Riser_Corrosion
Imports IxmeTo.Module_Vortex_Core
Imports IxmeTo.Module_Codes
Imports IxmeTo.Module_WindCalc
Imports IxmeTo.Flare
Imports IxmeTo.Module_Foundation
Imports IxmeTo.Piping
Imports IxmeTo.LadderDetailsForm.LadderItems
Imports IxmeTo.Anchor_Rod_Layout_Manual_Form
Imports IxmeTo.Module_Lift
Imports BribeLor.LoadCombinations
Imports BribeLor.Display
Imports IxmeTo.ExportToE3D
Imports IxmeTo.Inc_Ins

Imports AppState
Imports ErrorLogging
Imports Resources2

Namespace BribeLor
Partial Module Riser
    Partial Public Class clsRiser
        Implements ICloneable

#Region "Methods"
#Region "WindCalc"

#Region "Calc - Wind Areas"

        ''' <summary>
        ''' Returns the summary table followed by each component's own output. As a side effect it
        ''' overwrites Cf_Riser, Riser and Cf_LandP on every element's WindAreas, and zeroes the
        ''' component areas of elements at or below the enclosure elevation.
        ''' </summary>
        Public Function CalcWindArea(ByRef Codes As clsCodes,
                                     ByRef TOC As clsTOC_Collection) As clsOutput_Collection

            ' Output gathers the component sections in the order they are computed. MyOutput is
            ' what gets returned, so the summary can be put in front of them at the end.
            Dim Output As New clsOutput_Collection
            ' If an exception is logged instead of rethrown, MyOutput is returned as far as it had
            ' been built, which may be empty.
            Dim MyOutput As New clsOutput_Collection

            Try

                Output.AddBlank()

                '******************************************************************
                'Riser
                '******************************************************************
                For i = 0 To RisElems.Count - 1

                    ' WindArea_i is the element's own WindAreas object, so values set on it remain
                    ' on the element after this method returns.
                    Dim RisElem_i = RisElems(i)
                    Dim WindArea_i = RisElem_i.WindAreas

                    ' The flare values are read fresh on every pass. They only matter for elements
                    ' that fall in the flare zone tested below.
                    Dim Type = Flare.Type
                    Dim Flare_Length = Flare.Length
                    Dim Pilots = Flare.Pilots
                    Dim Flare_OD = Flare.Barrel_OD
                    Dim Barrel_Len = Flare.Barrel_Len
                    Dim MPF_OD = Flare.Multi_Point_OD
                    Dim MPF_Qty = Flare.Multi_Point_Num

                    Dim Elev = RisElem_i.Elev
                    Dim Elev_Bot = RisElems.ElBot(RisElem_i)
                    ' This shape factor is computed with a diameter of 1.315/12 and the flag
                    ' False. It is applied to the pilot and multi-point terms instead of the
                    ' element's own factor.
                    Dim Shape_Fac_Riser = Codes.Shape_Fac_Riser(Elev, 1.315 / 12, Stack_Ht, RefElevs, RisElems, False, Damp_Criteria, VerStiffs)

                    ' An element counts as part of the flare only if its elevation is above 1.01
                    ' times the stack height less the flare length in twelfths. For example,
                    ' Stack_Ht 100 and Flare_Length 120 give a limit of 1.01 × 90 = 90.9, so 91
                    ' qualifies and 90.5 does not.
                    If Flare.Type = StringTable.GetString(95748) And Elev > 1.01 * (Stack_Ht - Flare_Length / 12) Then

                        WindArea_i.Cf_Riser = Codes.Shape_Fac_Riser(Elev, Flare_OD / 12, Stack_Ht, RefElevs, RisElems, True, Damp_Criteria, VerStiffs)
                        ' Area per unit length is the flare diameter times its own factor, plus
                        ' the pilot term. The pilot term counts each pilot twice at diameter
                        ' 1.315/12.
                        WindArea_i.Riser = WindArea_i.Cf_Riser * Flare_OD / 12 + Shape_Fac_Riser * Pilots * 2 * 1.315 / 12

                    ElseIf Type = StringTable.GetString(95764) And Elev > 1.01 * (Stack_Ht - Flare_Length / 12) Then

                        WindArea_i.Cf_Riser = Codes.Shape_Fac_Riser(Elev, Flare_OD / 12, Stack_Ht, RefElevs, RisElems, True, Damp_Criteria, VerStiffs)
                        ' Total projected area over the flare length has three parts. The barrel
                        ' is its diameter times barrel length. The pilots add a term. The
                        ' multi-point units are their diameter times their count times the length
                        ' above the barrel. CSng narrows the sum to Single.
                        Dim TotalArea = CSng(WindArea_i.Cf_Riser * (Flare_OD / 12) * (Barrel_Len / 12) + Shape_Fac_Riser * Pilots * 2 * 1.315 / 12 + Shape_Fac_Riser * (MPF_OD / 12) * MPF_Qty * (Flare_Length - Barrel_Len) / 12)
                        ' The total is spread evenly over the flare length to give an area per
                        ' unit length. For example, Cf 0.7, OD 24, Barrel_Len 60, MPF_OD 6,
                        ' MPF_Qty 4, Flare_Length 120, shape factor 1.2 and no pilots gives 7 + 12
                        ' = 19, and 19 / 10 = 1.9.
                        WindArea_i.Riser = TotalArea / (Flare_Length / 12)

                    Else

                        ' Outside the flare zone, the factor uses the element's WindOD. The area
                        ' per unit length is simply WindOD times that factor.
                        WindArea_i.Cf_Riser = Codes.Shape_Fac_Riser(Elev, RisElem_i.WindOD, Stack_Ht, RefElevs, RisElems, True, Damp_Criteria, VerStiffs)
                        WindArea_i.Riser = RisElem_i.WindOD * WindArea_i.Cf_Riser

                    End If

                    ' The ladder-and-platform factor depends only on elevation, so it is set for
                    ' every element whichever branch ran.
                    WindArea_i.Cf_LandP = Codes.Shape_Fac_LandP(Elev)

                Next

                '******************************************************************
                'Ladder
                '******************************************************************
                If Ladders.Count > 0 Then Output.Add(Ladders.WindArea(RisElems, Units))

                '******************************************************************
                'Platforms
                '******************************************************************
                If Platforms.Count > 0 Then Output.Add(Platforms.WindArea(RisElems, Codes, Units))

                '******************************************************************
                'Piping
                '******************************************************************
                Dim TabArr = Piping.WindArea(Codes, RisElems, RefElevs, Units)

                ' Piping returns its results as separate tables rather than one output block. Each
                ' is appended with a blank after it.
                If TabArr.Count > 0 Then
                    For Each PipeTab As clsTableData In TabArr
                        Dim PipeTOC As New clsTOC_Collection
                        Output.AddTable(PipeTab)
                        Output.AddBlank()
                    Next
                End If

                '******************************************************************
                'Attachments Universal
                '******************************************************************
                If GenAttachUni.Count > 0 Then Output.Add(GenAttachUni.WindArea(RisElems, Units))

                '******************************************************************
                'Attachments Conc
                '******************************************************************
                If GenAttachConc.Count > 0 Then Output.Add(GenAttachConc.WindArea(RisElems, Units))

                '******************************************************************
                'Wind strakes
                '******************************************************************
                If Damp_Criteria.Vortex_Device = StringTable.GetString(97340) Then Output.Add(Strakes.WindArea(RisElems, Codes, Units))

                '******************************************************************
                'Wind tee-lo dampener
                '******************************************************************
                If Damp_Criteria.Vortex_Device = StringTable.GetString(97484) Then Output.Add(Damper.WindArea(RisElems, Units))

                '******************************************************************
                'Wind TMDs
                '******************************************************************
                If Damp_Criteria.Vortex_Device = StringTable.GetString(97392) Then Output.Add(TMDCol.WindArea(RisElems, Units))

                '******************************************************************
                'Baseplate
                '******************************************************************
                If Baseplate.Type <> StringTable.GetString(32094) Then Output.Add(Baseplate.WindArea(RisElems, RefElevs, Units))

                '******************************************************************
                'Write table
                '******************************************************************
                Dim ElevArr As New ArrayList
                Dim Cf_Risers As New ArrayList
                Dim RiserAreas As New ArrayList
                Dim LadderAreas As New ArrayList
                Dim PlatAreas As New ArrayList
                Dim AttachAreas As New ArrayList
                Dim PipingAreas As New ArrayList
                Dim TotalAreas As New ArrayList
                Dim TotalInclStrakes As New ArrayList
                ' The sums below are projected areas, since each per-unit-length value is
                ' multiplied by the element length returned by RisLen.
                Dim Sum_TotalInclStrakes As Double = 0


                Dim Sum_Riser As Double
                Dim Sum_Ladder As Double
                Dim Sum_Platform As Double
                Dim Sum_Piping As Double
                Dim Sum_Attach As Double

                ' This second pass runs after the component WindArea calls, which receive
                ' RisElems. The per-element Ladder, Platform, Piping and Attach values are
                ' therefore read only once every component has been processed.
                For i = 0 To RisElems.Count - 1

                    Dim RisElem_i = RisElems(i)
                    Dim WindArea_i = RisElem_i.WindAreas

                    ' Elements at or below the enclosure elevation lose all component areas. The
                    ' element's Cf_Riser is left as computed and still appears in its table
                    ' column.
                    If RisElem_i.Elev <= RefElevs.Encl_Elev Then
                        WindArea_i.Ladder = 0
                        WindArea_i.Platform = 0
                        WindArea_i.Riser = 0
                        WindArea_i.Piping = 0
                        WindArea_i.Attach = 0
                    End If

                    ' Each list gets one value per element, so all columns stay the same length.
                    ' The footer row below adds one more entry to each.
                    ElevArr.Add(RisElem_i.Elev)
                    Cf_Risers.Add(WindArea_i.Cf_Riser)
                    RiserAreas.Add(WindArea_i.Riser)
                    LadderAreas.Add(WindArea_i.Ladder)
                    PlatAreas.Add(WindArea_i.Platform)
                    PipingAreas.Add(WindArea_i.Piping)
                    AttachAreas.Add(WindArea_i.Attach)
                    TotalAreas.Add(WindArea_i.Total)

                    Dim Svr_Len = RisElems.RisLen(RisElem_i)
                    ' The per-unit-length Total times the element length gives that element's
                    ' area. For example, a Total of 2.5 over a length of 10 gives 25.
                    Dim TotlInclStrakes = WindArea_i.Total * Svr_Len
                    TotalInclStrakes.Add(TotlInclStrakes)

                    Sum_TotalInclStrakes += TotlInclStrakes

                    ' Each component is summed the same way so its share of the overall total can
                    ' be given in the notes.
                    Sum_Riser += (Svr_Len * WindArea_i.Riser)
                    Sum_Ladder += (Svr_Len * WindArea_i.Ladder)
                    Sum_Platform += (Svr_Len * WindArea_i.Platform)
                    Sum_Piping += (Svr_Len * WindArea_i.Piping)
                    Sum_Attach += (Svr_Len * WindArea_i.Attach)

                Next

                ' The footer row puts a label and the area unit in the elevation column. It leaves
                ' every per-unit-length column blank and shows the grand total only in the last
                ' column.
                ElevArr.Add(StringTable.GetString(98306) & Unit_WindArea.UnitParenthesisStr(Units))
                Cf_Risers.Add("")
                RiserAreas.Add("")
                LadderAreas.Add("")
                PlatAreas.Add("")
                AttachAreas.Add("")
                PipingAreas.Add("")
                TotalAreas.Add("")
                TotalInclStrakes.Add(Sum_TotalInclStrakes)

                ' The nine columns line up by index with the lists filled above. Each column takes
                ' a header, a sub-header, a unit for formatting, alignments and its value list.
                Dim Tab As New clsTableData

                With Tab

                    .Cols.AddCol(StringTable.GetString(97098), "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ElevArr, StringTable.GetString(2008), Units)
                    .Cols.AddCol(StringTable.GetString(98322), StringTable.GetString(98344), Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, Cf_Risers, StringTable.GetString(2008), Units)
                    .Cols.AddCol(StringTable.GetString(98344), StringTable.GetString(98018), Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, RiserAreas, StringTable.GetString(2008), Units)
                    .Cols.AddCol(StringTable.GetString(73132), StringTable.GetString(98018), Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, LadderAreas, StringTable.GetString(2008), Units)
                    .Cols.AddCol(StringTable.GetString(73148), StringTable.GetString(98018), Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, PlatAreas, StringTable.GetString(2008), Units)
                    .Cols.AddCol(StringTable.GetString(97324), StringTable.GetString(98018), Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, PipingAreas, StringTable.GetString(2008), Units)
                    .Cols.AddCol(StringTable.GetString(98358), StringTable.GetString(98018), Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, AttachAreas, StringTable.GetString(2008), Units)
                    .Cols.AddCol(StringTable.GetString(98374), StringTable.GetString(98018), Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, TotalAreas, StringTable.GetString(2008), Units)
                    .Cols.AddCol(StringTable.GetString(96990), StringTable.GetString(98018), Unit_Len_Big_2, HorizontalAlignment.Right, HorizontalAlignment.Center, TotalInclStrakes, StringTable.GetString(2008), Units)

                    .SetAll(StringTable.GetString(2044), "", "", 4, 85, Font_Normal, Font_Normal, True, True, False, True, True, HorizontalAlignment.Left, False)

                    ' Each note gives a component's summed area and its percentage of the grand
                    ' total. For example, Sum_Riser 300 against a total of 400 gives 100 × 300 /
                    ' 400 = 75. A zero total gives a non-finite percentage, since Double division
                    ' does not throw.
                    .Notes.Add(StringTable.GetString(98392) & Unit_Len_Big_2.SendStrToForm((Sum_Riser), Units, True) & StringTable.GetString(73184) &
                                                   Unit_Percentage.SendStrToForm(100 * Sum_Riser / Sum_TotalInclStrakes, Units, True) & StringTable.GetString(98454))

                    .Notes.Add(StringTable.GetString(98488) & Unit_Len_Big_2.SendStrToForm((Sum_Ladder), Units, True) & StringTable.GetString(73184) &
                                                   Unit_Percentage.SendStrToForm(100 * Sum_Ladder / Sum_TotalInclStrakes, Units, True) & StringTable.GetString(98454))

                    .Notes.Add(StringTable.GetString(98550) & Unit_Len_Big_2.SendStrToForm((Sum_Platform), Units, True) & StringTable.GetString(73184) &
                                                   Unit_Percentage.SendStrToForm(100 * Sum_Platform / Sum_TotalInclStrakes, Units, True) & StringTable.GetString(98454))

                    .Notes.Add(StringTable.GetString(98612) & Unit_Len_Big_2.SendStrToForm((Sum_Piping), Units, True) & StringTable.GetString(73184) &
                                                   Unit_Percentage.SendStrToForm(100 * Sum_Piping / Sum_TotalInclStrakes, Units, True) & StringTable.GetString(98454))

                    .Notes.Add(StringTable.GetString(98674) & Unit_Len_Big_2.SendStrToForm((Sum_Attach), Units, True) & StringTable.GetString(73184) &
                                                   Unit_Percentage.SendStrToForm(100 * Sum_Attach / Sum_TotalInclStrakes, Units, True) & StringTable.GetString(98454))

                End With

                ' The summary header and table are written first. The component output gathered
                ' earlier follows after a blank line.
                MyOutput.AddBlank()
                MyOutput.AddHdr(StringTable.GetString(98736), StringTable.GetString(98736), "", StringTable.GetString(1906), HorizontalAlignment.Center, Nothing, 12, FontStyle.Bold)
                MyOutput.AddTable(Tab)
                MyOutput.AddBlank()
                MyOutput.Add(Output)

            Catch ex As Exception

                ' When errors are not shown, the exception goes to the caller. Otherwise it is
                ' logged and autosave is switched off, and the partly built output is still
                ' returned.
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString(), GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False

            End Try

            Return MyOutput

        End Function

#End Region '*** Calc - Wind Areas

#End Region '*** END OF WindCalc

#Region "CAD"

#Region "Setup - JointsMembers"

        ''' <summary>
        ''' Adds guy joints and members to the existing collections only when at least one guy
        ''' exists. It never clears them.
        ''' </summary>
        Sub SetupJointsMembers_Guys(
                          ByVal Diameters As clsDiameter_Collection,
                          ByRef Joints As clsJoint_Collection,
                          ByRef Members As clsMemb_Collection,
                          Hot As Boolean,
                          ByRef Tensions As clsGuyTension_Collection,
                          Optional Xshift As Double = 0,
                          Optional Yshift As Double = 0,
                          Optional Zshift As Double = 0)

            Try

                If Guys.NumGuys > 0 Then

                    With Guys
                        ' Joints are added before members because the member calls receive Joints
                        ' to resolve their ends. The offsets passed are all zero.
                        .Add_Joints_DM(Joints, 0, 0, 0)
                        .Add_Joints_Dummy(Joints, Diameters, 0, 0, 0)
                        ' Hot and Tensions go only to the guy members. Dummy members follow once
                        ' the dummy joints exist.
                        .Add_Membs_Guy(Members, Joints, Hot, Tensions)
                        .Add_Membs_Dummy(Members, Joints)
                    End With

                End If

            Catch ex As Exception

                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString(), GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False

            End Try

        End Sub

        ''' <summary>
        ''' Rebuilds Joints and Members from scratch. It gives one joint per riser element plus one
        ''' closing joint, and one member per element, each numbered upward from its start number.
        ''' </summary>
        Sub SetupJointsMembers_Riser(
            ByVal RisElems As clsRisElem_Collection,
            ByRef Joints As clsJoint_Collection,
            ByRef Members As clsMemb_Collection,
            ByVal Corroded As Boolean, Hot As Boolean, RisAngle As Double,
            Optional ByVal JointStartNum As Integer = 1,
            Optional ByVal MembStartNum As Integer = 1,
            Optional ByVal Xshift As Double = 0,
            Optional Yshift As Double = 0,
            Optional Zshift As Double = 0,
            Optional Lift As clsLift = Nothing)

            Try

                ' Both collections are emptied first. Anything a caller added before this call is
                ' lost.
                Joints.Clear()
                Members.Clear()

                ' Joint and member numbers are counted separately. Both advance as elements are
                ' processed, so the lift lug below takes the next free numbers.
                Dim Joint_i As Integer = JointStartNum
                Dim Memb_i As Integer = MembStartNum

                '******************************************************************
                'Riser
                '******************************************************************
                For i = 0 To RisElems.Count - 1

                    Dim RisElem As clsRisElem = RisElems(i)

                    Dim Elev_BP As Double = RisElem.Elev

                    'RISER***********************************************************
                    Dim X2 As Double = Elev_BP * 12 * Cos(DegToRad(RisAngle))
                    ' Each joint lies along the RisAngle direction in the X-Y plane at the element
                    ' elevation times 12. For example, Elev 50 with RisAngle 0 gives X 600, Y 0,
                    ' and with RisAngle 90 gives X about 0, Y 600.
                    Dim Y2 As Double = Elev_BP * 12 * Sin(DegToRad(RisAngle))
                    Dim Z2 As Double = 0

                    X2 += Xshift
                    Y2 += Yshift
                    Z2 += Zshift

                    ' Z2 starts at zero, so only the shift moves joints out of the X-Y plane.
                    Joints.Add(Joint_i, X2, Y2, Z2, 0, StringTable.GetString(98344))

                    If i <= RisElems.Count - 1 Then
                        ' Element i's member runs from its joint to joint Joint_i + 1. That is the
                        ' next element's joint, or the closing joint added after the loop for the
                        ' last element.
                        Members.Add(Memb_i, Joint_i, Joint_i + 1, StringTable.GetString(2164), Joints)
                        ' The member number is stored on the element so it can be matched back to
                        ' its model member.
                        RisElem.MembNum = Memb_i
                        ' The member just added is the last in the collection, so it receives the
                        ' section values of element i.
                        Calc_Memb_Sect_Props(Members(Members.Count - 1), RisElems, i, Corroded, Hot)
                        Memb_i += 1
                    End If

                    Joint_i += 1

                Next

                ' The closing joint sits at zero elevation and uses Joint_i, which the loop has
                ' already advanced past the last element joint.
                Joints.Add(Joint_i, Xshift, 0, Zshift, 0, StringTable.GetString(98344))


                '******************************************************************
                'Lift
                '******************************************************************
                If Lift IsNot Nothing Then

                    ' The lower lift point lies on the riser axis at LiftLwr. It is used only to
                    ' find an existing joint at that position.
                    Dim X3 As Double = Lift.LiftLwr * Cos(DegToRad(RisAngle))
                    Dim Y3 As Double = Lift.LiftLwr * Sin(DegToRad(RisAngle))
                    Dim Z3 As Double = 0

                    Dim JointAt_Lower As Integer = Joints.FindJointNum(X3, Y3, Z3)

                    ' After the loop and the closing joint, Joint_i + 1 is the next unused number.
                    ' For example, start 1 with three elements gives joints 1 to 3, closing joint
                    ' 4 and lug joint 5.
                    Dim LowerLugNum = Joint_i + 1

                    Dim XOffset As Double

                    ' A radial offset of zero or less falls back to 0.35.
                    If Lift.LwrRadOffset <= 0 Then
                        XOffset = 0.35
                    Else
                        XOffset = Lift.LwrRadOffset
                    End If

                    ' The lug point is the axis point moved sideways by XOffset, perpendicular to
                    ' RisAngle. For example, RisAngle 0, LiftLwr 10 and offset 0.35 give 10 and
                    ' 0.35 before scaling.
                    Dim X4 As Double = Lift.LiftLwr * Cos(DegToRad(RisAngle)) - XOffset * Sin(DegToRad(RisAngle))
                    Dim Y4 As Double = Lift.LiftLwr * Sin(DegToRad(RisAngle)) + XOffset * Cos(DegToRad(RisAngle))
                    Dim Z4 As Double = 0

                    ' Scaling by 12 here matches the factor applied to the riser joint
                    ' coordinates.
                    X4 *= 12
                    Y4 *= 12
                    Z4 *= 12

                    Joints.Add(LowerLugNum, X4 + Xshift, Y4 + Yshift, Z4 + Zshift, 0, StringTable.GetString(98774))

                    ' Memb_i has already been advanced past the riser members. The lug member
                    ' takes the next number, and no section properties are assigned to it here.
                    Members.Add(Memb_i, JointAt_Lower, LowerLugNum, StringTable.GetString(98800), Joints)

                End If

            Catch ex As Exception

                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString(), GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False

            End Try

        End Sub

        ''' <summary>
        ''' Fills a member's section, material and density data from one riser element. It chooses
        ''' corroded or uncorroded geometry and hot or cold material values.
        ''' </summary>
        Sub Calc_Memb_Sect_Props(ByRef Memb As clsMemb,
                                 ByVal RisElems As clsRisElem_Collection,
                                 ByVal RisElemIndex As Integer,
                                 ByVal Corroded As Boolean, Hot As Boolean)

            Try


                Dim Ys(360) As Double, Xs(360) As Double

                Dim RisElem = RisElems(RisElemIndex)

                Dim Elev_Top = RisElem.Elev
                Dim Elev_Bot = RisElems.ElBot(RisElem)
                Dim OD = RisElem.OD
                ' The wall thickness stored on the member is net of the element's corrosion for
                ' the Corroded flag.
                Dim Thk = RisElem.Thk - RisElem.Corrosion(Corroded)

                ' Area and the section moduli come from the element's own methods with the same
                ' Corroded flag, so they agree with the net thickness above.
                Memb.Ax = RisElem.Area(Corroded)

                ' Iy and Iz are given the same value, matching a section with equal stiffness
                ' about both axes.
                Memb.Iy = RisElem.MomOfInertia(Corroded)
                Memb.Iz = RisElem.MomOfInertia(Corroded)
                Memb.J = RisElem.PolarMomofInertia(Corroded)

                Memb.S = RisElem.SecMod(Corroded)
                Memb.Z = RisElem.Zplastic(Corroded)


                Memb.r = RisElem.RadOfGyration(Corroded)

                Memb.MembType = StringTable.GetString(2164)
                Memb.StaadPro_Size = StringTable.GetString(98814)

                Memb.Cyl_OD = RisElem.OD
                Memb.Cyl_Thk = Thk

                ' Hot selects the element's hot modulus and yield; otherwise its cold values are
                ' used.
                If Hot Then
                    Memb.E = RisElem.EH
                    Memb.Fy = RisElem.FyH
                Else
                    Memb.E = RisElem.EC
                    Memb.Fy = RisElem.FyC
                End If

                ' The shear modulus is a fixed value and does not follow the Hot setting.
                Memb.G = 12000000
                Memb.Dens = RisElem.Dens

            Catch ex As Exception

                ' This follows the same pattern as the other methods: rethrow when errors are
                ' hidden, otherwise log and disable autosave. The member may then be only partly
                ' filled.
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString(), GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False

            End Try

        End Sub


#End Region 'Setup - JointsMembers

#End Region 'CAD

#End Region 'Methods

    End Class

End Module
End Namespace
