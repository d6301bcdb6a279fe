' Builds the text of a STAAD input deck from the program's FEA model: geometry with joints,
' members, materials, section properties, supports and guy pretension; dead-load cases; primary
' joint-load cases with their combinations; and the analysis and finish commands. Each builder
' returns its own MecaOutput.clsOutput_Collection of lines. StaadPro_PerformAnal ends with FINISH,
' so its block goes last. Per-member or per-joint texts are gathered in parallel ArrayLists and
' passed to StaadPro_Consolidate, which groups the numbers that share a text into "a TO b" runs.
' UNIT lines switch between the foot and inch systems, chosen from the Units string.
Imports MecaLibrary
Imports IxmeTo
Imports AppState
Imports ErrorLogging

Namespace BribeLor
Public Module Classes_StaadPro

    ''' <summary>
    ''' Direction codes for StaadPro_DeadLoad. Only Dead_Dir_Z is checked by name there. Any other
    ''' value is appended to a "G" or "F" prefix, so "Y" yields GY and FY.
    ''' </summary>
    Public Const Dead_Dir_X As String = "X"
    Public Const Dead_Dir_Y As String = "Y"
    Public Const Dead_Dir_Z As String = "Z"
    Public Const Dead_Dir_Seis As String = "SEISMIC"


    ''' <summary>
    ''' Reads the joints, members, restraints and guy system from FEA. The JOINT COORDINATES and
    ''' MEMBER INCIDENCES blocks are written as tables, the material and PIPE property blocks as
    ''' consolidated lines, then SUPPORTS and MEMBER PRETENSION.
    ''' </summary>
    Public Function StaadPro_Geometry(ByVal FEA As Meca_RisFEA.clsRisFEA, ByVal Codes As Module_Codes.clsCodes, ByVal Units As String) As MecaOutput.clsOutput_Collection

        StaadPro_Geometry = New MecaOutput.clsOutput_Collection

        Try

            Dim Joints As Meca_FEA.clsJoint_Collection = FEA.Joints
            Dim Members As Meca_FEA.clsMemb_Collection = FEA.Members
            Dim GuySys As Module_Guys.clsGuySys = FEA.GuySys
            Dim JointRestraints As Meca_FEA.clsJointRestraint_Collection = FEA.Restraints

            '///////////////////////////////////////////////////
            'Define MecaOutput.clsToc_Collection
            Dim Toc As New MecaOutput.clsTOC_Collection

            ' The last four characters of OutputPath are cut off before " - Geometry" is added, so
            ' "Run.txt" gives "Run - Geometry". OutputPath must therefore be at least four
            ' characters long.
            Dim Title1 As String = Left(GlobalState.OutputPath, GlobalState.OutputPath.Length - 4) & " - Geometry"
            Dim FileNum As Integer = FreeFile()

            With StaadPro_Geometry
                .AddHdr("STAAD SPACE", "STAAD SPACE")
                ' The deck opens in the foot system (lb-ft, or kg-m when Units is not MecaUS),
                ' which the coordinates below are written in.
                .AddLine("UNIT " & StaadPro_Units_lbft_kgm(Units))
                .AddBlank()

                .AddLine("JOINT COORDINATES")

                Dim ArrayListJointNum As New ArrayList
                Dim ArrayListJointX As New ArrayList
                Dim ArrayListJointY As New ArrayList
                Dim ArrayListJointZ As New ArrayList

                ' Joint numbers and coordinates are collected into four parallel lists, so entry i
                ' of each list belongs to the same joint and becomes one table row.
                For i As Integer = 0 To Joints.Count - 1
                    Dim Joint As Meca_FEA.clsJoint = Joints.Item(i)
                    With Joint
                        ArrayListJointNum.Add(.Num)
                        ' Each coordinate is divided by 12 before formatting, so a stored 120 is
                        ' written as 10. Elevation (Y) uses the Unit_Elev formatter, while X and Z
                        ' use Unit_Len_Big.
                        ArrayListJointX.Add(Unit_Len_Big.SendStrToForm(.X / 12.0, Units))
                        ArrayListJointY.Add(Unit_Elev.SendStrToForm(.Y / 12.0, Units, , True))
                        ArrayListJointZ.Add(Unit_Len_Big.SendStrToForm(.Z / 12.0, Units))
                    End With
                Next

                '' <JOINT COORDINATES>
                '' 1 0 0 0


                Dim JointTable As New MecaTables.clsTableData
                With JointTable
                    .Cols.AddCol("Joint Number", "", Unit_Integer, HorizontalAlignment.Left, , ArrayListJointNum, .Cols.GetDefault, Units)
                    .Cols.AddCol("X Coordinate", "", Unit_Len_Big, HorizontalAlignment.Right, , ArrayListJointX, .Cols.GetDefault, Units)
                    .Cols.AddCol("Elevation", "", Unit_Len_Big, HorizontalAlignment.Right, , ArrayListJointY, .Cols.GetDefault, Units)
                    .Cols.AddCol("Z Coordinate", "", Unit_Len_Big, HorizontalAlignment.Right, , ArrayListJointZ, .Cols.GetDefault, Units)
                    .SetAll("", "", 4, 85)
                End With

                .AddTable(JointTable)

                .AddLine("MEMBER INCIDENCES")
                ' This fixed line is written between the incidence header and the member table.
                .AddLine("POINT 55 1 0 0")

                Dim ArrayListMemberNum As New ArrayList
                Dim ArrayListMemberJointStart As New ArrayList
                Dim ArrayListMemberJointEnd As New ArrayList

                ' Start and end joints are taken straight from each member, in collection order,
                ' as three parallel lists.
                For i As Integer = 0 To Members.Count - 1
                    Dim Memb As Meca_FEA.clsMemb
                    With Members(i)
                        ArrayListMemberNum.Add(.Num)
                        ArrayListMemberJointStart.Add(.JointStart)
                        ArrayListMemberJointEnd.Add(.JointEnd)
                    End With
                Next

                Dim Membs As New MecaTables.clsTableData
                With Membs
                    .Cols.AddCol("Member Number", "", Unit_Integer, HorizontalAlignment.Left, , ArrayListMemberNum, .Cols.GetDefault, Units)
                    .Cols.AddCol("Start Joint", "", Unit_Integer, HorizontalAlignment.Left, , ArrayListMemberJointStart, .Cols.GetDefault, Units)
                    .Cols.AddCol("End Joint", "", Unit_Integer, HorizontalAlignment.Right, , ArrayListMemberJointEnd, .Cols.GetDefault, Units)
                    .SetAll("", "", 4, 85)
                End With

                .AddTable(Membs)

                '' <MEMBER INCIDENCES>
                '' 3 4 13


                '' <MEMBER PROPERTY PIPE>

                Dim WarningPt As String = StaadPro_Units_lbin_Nmms(Units)

                Dim ArrayListMemberNum1 As New ArrayList
                Dim ArrayListMemberProp As New ArrayList
                Dim ArrayListMemberE As New ArrayList
                Dim ArrayListMemberFy As New ArrayList
                Dim ArrayListMemberDens As New ArrayList
                Dim ArrayListMemberPR As New ArrayList

                ' Builds one property, elasticity, yield, density and Poisson text per member. All
                ' lists share the same index as ArrayListMemberNum1, which StaadPro_Consolidate
                ' needs, because it pairs Keys(i) with Values(i).
                For i As Integer = 0 To Members.Count - 1
                    Dim Memb As Meca_FEA.clsMemb
                    With Members(i)


                        Dim Str_MemberProp As String = ""
                        ' Pipe members get a DIAMETER/THICK text built from Cyl_OD and Cyl_Thk.
                        ' Every other type gets a PRIS line from the area, torsion constant and
                        ' two inertias.
                        If .MembType = Meca_FEA.MembType_Pipe Then
                            Str_MemberProp = "PIPE DIAMETER " & Unit_Len.SendStrToForm(.Cyl_OD * 12.0, Units) & " THICK " & Unit_Len.SendStrToForm(.Cyl_OD * 12.0 - 2.0 * .Cyl_Thk, Units)
                        Else
                            Str_MemberProp = "PRIS AX "
                            Str_MemberProp &= Unit_Len_Small2.SendStrToForm(.Ax, Units) & " "
                            Str_MemberProp &= "JZ " & Unit_Len_Small4.SendStrToForm(.J, Units) & " "
                            Str_MemberProp &= "IY " & Unit_Len_Small4.SendStrToForm(.Iy, Units) & " "
                            Str_MemberProp &= "IZ " & Unit_Len_Small4.SendStrToForm(.Iz, Units)
                        End If

                        ArrayListMemberProp.Add(Str_MemberProp)
                        ArrayListMemberNum1.Add(.Num)


                        Dim Str_MemberE As String = "MEMBER ELASTICITY " & Unit_Stress_StaadPro.SendStrToForm(.E, Units) & " ALL"
                        ArrayListMemberE.Add(Str_MemberE)

                        Dim Str_MemberFy As String = "MEMBER FY " & Unit_Stress_StaadPro.SendStrToForm(.Fy, Units) & " ALL"
                        ArrayListMemberFy.Add(Str_MemberFy)


                        Dim Str_MemberDens As String = "MEMBER DENSITY " & Unit_Density.SendStrToForm(.Dens, Units) & " ALL"
                        ArrayListMemberDens.Add(Str_MemberDens)

                        ' Poisson's ratio is a fixed 0.3 for every member. The trailing space is
                        ' removed by the Trim in StaadPro_Consolidate, so the text still ends in "
                        ' ALL".
                        Dim Str_MemberPR As String = "MEMBER POISSON 0.3 ALL "
                        ArrayListMemberPR.Add(Str_MemberPR)

                    End With
                Next

                ' Elasticity and density are written in the inch system. The UNIT line then
                ' switches to feet for POISSON and back to inches after END DEFINE MATERIAL. With
                ' a single distinct value, a line stays "... ALL". With several, each becomes "...
                ' MEMB" plus its member list.
                .AddLine("DEFINE MATERIAL START")
                .AddLine("UNIT " & StaadPro_Units_lbin_Nmms(Units))
                .AddLine("ISOTROPIC STEEL")
                Dim Arr As ArrayList = StaadPro_Consolidate(ArrayListMemberNum1, ArrayListMemberE)
                For i As Integer = 0 To Arr.Count - 1
                    .AddLine(Arr.Item(i))
                Next
                Dim Arr1 As ArrayList = StaadPro_Consolidate(ArrayListMemberNum1, ArrayListMemberDens)
                For i As Integer = 0 To Arr1.Count - 1
                    .AddLine(Arr1.Item(i))
                Next
                .AddLine("UNIT " & StaadPro_Units_lbft_kgm(Units))
                Dim Arr11 As ArrayList = StaadPro_Consolidate(ArrayListMemberNum1, ArrayListMemberPR)
                For i As Integer = 0 To Arr11.Count - 1
                    .AddLine(Arr11.Item(i))
                Next
                .AddLine("END DEFINE MATERIAL")
                .AddLine("UNIT " & StaadPro_Units_lbin_Nmms(Units))
                .AddLine("")
                .AddLine("")
                .AddLine("MEMBER PROPERTY PIPE")

                ' KeysFirst puts the member numbers in front of each property text, so members 1,
                ' 2 and 3 with the same pipe give "1 TO 3 PIPE DIAMETER ...".
                Dim Arr2 As ArrayList = StaadPro_Consolidate(ArrayListMemberNum1, ArrayListMemberProp, , , True)
                For i As Integer = 0 To Arr2.Count - 1
                    .AddLine(Arr2.Item(i))
                Next


                '' <MEMBER PROPERTY TUBE> 3 TO 4 13 DIAMETER 2 FT THICK 0.25 IN

                .AddLine("")
                .AddLine("")
                .AddLine("SUPPORTS")

                ' Each restraint becomes one support line. All six fixities give FIXED. Three
                ' force fixities with no moment fixities give PINNED. Any other mix gives FIXED
                ' BUT followed by the released directions. For example, Fx, Fy, Fz and Mx held
                ' gives "FIXED BUT MY MZ".
                For Each JntRestraint As Meca_FEA.clsJointRestraint In JointRestraints
                    With JntRestraint
                        Dim Str_Restraint As String = .JointNum.ToString & " "

                        If .Fx And .Fy And .Fz And .Mx And .My And .Mz Then

                            Str_Restraint &= " FIXED"

                        ElseIf .Fx And .Fy And .Fz And Not .Mx And Not .My And Not .Mz Then

                            Str_Restraint &= " PINNED"

                        Else

                            Str_Restraint &= " FIXED BUT"
                            If Not .Fx Then Str_Restraint &= " FX"
                            If Not .Fy Then Str_Restraint &= " FY"
                            If Not .Fz Then Str_Restraint &= " FZ"
                            If Not .Mx Then Str_Restraint &= " MX"
                            If Not .My Then Str_Restraint &= " MY"
                            If Not .Mz Then Str_Restraint &= " MZ"
                        End If

                        StaadPro_Geometry.AddLine(Str_Restraint)
                    End With
                Next

                .AddBlank()

                ' The pretension block is written only when guys exist. PT values are multiplied
                ' by 1000 before being formatted as forces.
                If GuySys.NumGuys > 0 Then

                    .AddLine("MEMBER PRETENSION")
                    For Each GuySet As Module_Guys.clsGuySet In GuySys.GuySets
                        ' In a symmetrical system, one line covers the set from its first to its
                        ' last guy member, using the first guy's pretension. For example, members
                        ' 10 to 12 give "10 TO 12 PRESTRESS ...". Otherwise each guy gets its own
                        ' line with its own PT(j).
                        If GuySys.Symmetrical Then
                            .AddLine(GuySet.MembNum_Guy(0).ToString & " TO " & GuySet.MembNum_Guy(GuySys.GuysPerSet - 1).ToString & " PRESTRESS " & Unit_Force.SendStrToForm(GuySet.PT(0) * 1000, Units))
                        Else
                            For j As Integer = 0 To GuySys.GuysPerSet - 1
                                .AddLine(GuySet.MembNum_Guy(j).ToString & " PRESTRESS " & Unit_Force.SendStrToForm(GuySet.PT(j) * 1000, Units))
                            Next
                        End If
                    Next
                    .AddBlank()

                End If


            End With

        Catch ex As Exception
            ' With ShowErrors set, the message is logged to the export folder, autosave is
            ' switched off and the lines built so far are still returned. Without it, the
            ' exception goes to the caller.
            If GlobalState.ShowErrors Then
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            Else
                Throw ex
            End If

        End Try

    End Function


    ''' <summary>
    ''' Writes one dead-load block in three parts: a SELFWEIGHT line, member loads from content
    ''' masses over an elevation span, and joint loads from added point masses. Sign multiplies
    ''' every weight. Corroded selects which inner diameter the self-weight uses.
    ''' </summary>
    Public Function StaadPro_DeadLoad(FEA As Meca_RisFEA.clsRisFEA,
                                      ByVal Load_Case_Num As Integer,
                                      ByVal Load_Case_Desc As String,
                                      ByVal Dead_Dir As String,
                                      ByVal Sign As Double,
                                      ByVal Units As String,
                                      Optional ByVal Corroded As Boolean = False) As MecaOutput.clsOutput_Collection

        StaadPro_DeadLoad = New MecaOutput.clsOutput_Collection

        Try

            Dim Elems As Riser_Elements.clsRisElem_Collection = FEA.RisElems
            Dim Masses As MembJointLoads.clsRisMembJointLoad_Collection = FEA.RisMasses


            ' Weight_Dir is the direction tag for self-weight and member loads: "LZ" for Z, and
            ' "G" plus the code otherwise, as in "GY".
            Dim Weight_Dir As String = ""
            If Dead_Dir = Dead_Dir_Z Then
                Weight_Dir = "LZ"
            Else
                Weight_Dir = "G" & Dead_Dir
            End If

            With StaadPro_DeadLoad
                .AddLine("")
                .AddLine("UNIT " & StaadPro_Units_lbft_kgm(Units))
                .AddLine("")
                ' A header is written only for a positive case number. With zero or less, the
                ' lines are added without their own LOAD line.
                If Load_Case_Num > 0 Then
                    .AddLine("LOAD " & Load_Case_Num.ToString & " " & Load_Case_Desc)
                    .AddLine("")
                End If

                'Element Weight
                .AddLine("")
                .AddLine("SELFWEIGHT " & Weight_Dir)
                Dim ArrayListElemNum As New ArrayList
                Dim ArrayListElemWt As New ArrayList
                ' The loop stops at Count - 2, so the last element gets no self-weight entry.
                ' Element numbers are i + 1, so they start at 1.
                For i As Integer = 0 To Elems.Count - 2
                    Dim Elem As Riser_Elements.clsRisElem
                    With Elems.Item(i)
                        ' Self-weight per length is the ring area times density. For OD 10 and ID
                        ' 8, π/4·(100 − 64) ≈ 28.27, multiplied by Dens. Elements where this is
                        ' zero are not listed.
                        Dim Wpf As Double = (Math.PI / 4) * (.OD ^ 2 - .ID(Corroded) ^ 2) * .Dens
                        Dim Str_Wt As String = Weight_Dir & Unit_WtUni.SendStrToForm(Sign * Wpf, Units)
                        If Wpf <> 0.0 Then
                            ArrayListElemNum.Add(i + 1)
                            ArrayListElemWt.Add(Str_Wt)
                        End If
                    End With
                Next


                'Mass of Contents
                Dim ArrayListIncNum As New ArrayList
                Dim ArrayListMemberComplete As New ArrayList
                Dim ArrayListWt As New ArrayList
                For i As Integer = 0 To Masses.Count - 1
                    Dim Mass As MembJointLoads.clsRisMembJointLoad
                    With Masses.Item(i)
                        If .LoadingType = MembJointLoads.LoadingType_ContentMass Then


                            ' The span runs from one past FindIndex(ElevTop) up to
                            ' FindIndex(ElevBot). For example, indexes 2 and 5 give elements 3 to
                            ' 5, each with the same description and weight text.
                            Dim RisElemBot As Integer = Elems.FindIndex(.ElevTop) + 1
                            Dim RisElemTop As Integer = Elems.FindIndex(.ElevBot) - 1 + 1
                            For j As Integer = RisElemBot To RisElemTop
                                Dim ElemNum As String = j.ToString
                                ArrayListIncNum.Add(ElemNum)
                                Dim Str_MemberComplete As String = "LOAD " & .Desc & " CON HT MEMBER " & Unit_WtUni.SendStrToForm(Sign * .UniformLoad, Units, True)
                                ArrayListMemberComplete.Add(Str_MemberComplete)
                                Dim Str_Wt As String = Weight_Dir & Unit_WtUni.SendStrToForm(Sign * .UniformLoad, Units)
                                ArrayListWt.Add(Str_Wt)
                            Next
                        End If
                    End With
                Next
                ' Elements with the same weight text are merged, with their numbers leading the
                ' line. Passing ArrayListMemberComplete ByRef replaces it with one description per
                ' consolidated line, in the same order. This lets index i below pair each
                ' description with its load line.
                Dim Arr As ArrayList = StaadPro_Consolidate(ArrayListIncNum, ArrayListWt, ArrayListMemberComplete, , True)
                .AddLine("")
                For i As Integer = 0 To Arr.Count - 1
                    If ArrayListMemberComplete.Item(i) <> "" Then
                        .AddLine(ArrayListMemberComplete.Item(i))
                    End If

                    .AddLine(Arr.Item(i))
                Next

                'Mass in Joints
                .AddLine("")
                .AddLine("* CONTENTS RISER ELEMENT ATTACHED TO NODES")

                ' Added masses with a nonzero joint load go on the joint found at their elevation.
                ' Each yields a description line and a force line, such as "7 FY" plus the signed
                ' weight for direction Y.
                .AddLine("")
                Dim ArrayListMemberWt As New ArrayList
                Dim ArrayListJntWtComplete As New ArrayList
                For i As Integer = 0 To Masses.Count - 1
                    Dim Mass As MembJointLoads.clsRisMembJointLoad
                    With Masses.Item(i)
                        If .LoadingType = MembJointLoads.LoadingType_AdditionMass Then


                            If .JtLoad <> 0.0 Then
                                Dim JttNum As Integer = Elems.FindIndex(.Elev)
                                Dim Str_MemberComplete As String = "LOAD " & .Desc & " JOINT WT " & Unit_Wt.SendStrToForm(Sign * .JtLoad, Units, True) & " JOINT " & JttNum.ToString
                                ArrayListJntWtComplete.Add(Str_MemberComplete)
                                Dim Weight_Dir2 As String = ""
                                If Dead_Dir = Dead_Dir_Z Then
                                    Weight_Dir2 = " FZ"
                                Else
                                    Weight_Dir2 = " F" & Dead_Dir
                                End If
                                Dim Str_Wt As String = JttNum.ToString & Weight_Dir2 & Unit_Wt.SendStrToForm(Sign * .JtLoad, Units)
                                ArrayListMemberWt.Add(Str_Wt)
                            End If
                        End If
                    End With
                Next
                ' Both lists are filled together in the loop above, so they have equal length and
                ' item i of each belongs to the same mass.
                For i As Integer = 0 To ArrayListMemberWt.Count - 1
                    .AddLine(ArrayListJntWtComplete.Item(i))
                    .AddLine(ArrayListMemberWt.Item(i))
                Next
                ' These constants come from Meca_FEA, not this module. For X or Z, the deck is
                ' returned to the inch system after the block.
                If Dead_Dir = Meca_FEA.Dead_Dir_X Or Dead_Dir = Meca_FEA.Dead_Dir_Z Then
                    .AddLine("")
                    .AddLine("UNIT " & StaadPro_Units_lbin_Nmms(Units))
                End If

            End With

        Catch ex As Exception
            If GlobalState.ShowErrors Then
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            Else
                Throw ex
            End If

        End Try

    End Function

    ''' <summary>
    ''' Writes the closing block: PERFORM ANALYSIS, PRINT ALL, an inch UNIT line, one consolidated
    ''' MEMBER DENSITY line per distinct text built from each member's Fy, then FINISH. Unlike the
    ''' other builders, it has no Try, so any exception reaches the caller.
    ''' </summary>
    Public Function StaadPro_PerformAnal(ByVal Members As Meca_FEA.clsMemb_Collection, ByVal Units As String) As MecaOutput.clsOutput_Collection


        StaadPro_PerformAnal = New MecaOutput.clsOutput_Collection

        With StaadPro_PerformAnal
            .AddLine("")
            .AddLine("PERFORM ANALYSIS")
            .AddLine("")
            .AddLine("PRINT ALL")

            .AddLine("UNIT " & StaadPro_Units_lbin_Nmms(Units))
            Dim ArrayListMemberNum1 As New ArrayList
            Dim ArrayListMemberDens As New ArrayList
            Dim ArrayListMemberComplete As New ArrayList
            For i As Integer = 0 To Members.Count - 1
                Dim Memb As Meca_FEA.clsMemb
                With Members.Item(i)

                    Dim Str_MemberComplete As String = ""

                    ArrayListMemberNum1.Add(.Num)

                    Dim Str_MemberDens As String = "MEMBER DENSITY " & Unit_Stress_StaadPro.SendStrToForm(.Fy, Units) & " ALL"
                    ArrayListMemberDens.Add(Str_MemberDens)
                End With
            Next
            .AddLine("")
            Dim Arr1 As ArrayList = StaadPro_Consolidate(ArrayListMemberNum1, ArrayListMemberDens)
            For i As Integer = 0 To Arr1.Count - 1
                .AddLine(Arr1.Item(i))
            Next
            .AddLine("")
            .AddLine("FINISH")
        End With

    End Function


    ''' <summary>
    ''' Writes every primary case as a JOINT LOAD block, then every combination, numbered after the
    ''' primaries. The result is assigned only at the end of the Try, so a logged failure returns
    ''' Nothing instead of partial output.
    ''' </summary>
    Public Function StaadPro_LoadCases(ByVal Joints As Meca_FEA.clsJoint_Collection,
                                       ByVal PrimaryLoads As Meca_Loading.clsLoadPrimary_Collection,
                                       ByVal ComboLoads As Meca_Loading.clsLoadCombo_Collection,
                                       ByRef LoadInfo As Meca_LoadInfo.clsLoadInfo_Collection,
                                       ByVal Units As String) As MecaOutput.clsOutput_Collection

        Try
            'Create OutputStream
            Dim sb As New MecaOutput.clsOutput_Collection

            Dim NumPrimeCases As Integer = PrimaryLoads.Count
            Dim NumCombCases As Integer

            If ComboLoads IsNot Nothing Then
                NumCombCases = ComboLoads.Count
            Else
                NumCombCases = 0
            End If

            '///////////////////////////////////////////////////
            'Loop through PrimaryLoads
            For i As Integer = 0 To PrimaryLoads.Count - 1

                Dim PrimeLoad As Meca_Loading.clsLoadPrimary = PrimaryLoads(i)

                ' Primary cases are numbered i + 1 in collection order.
                sb.AddLine("LOAD " & (i + 1).ToString & " " & PrimeLoad.Desc_Long, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                'Initialize FEA Solution Matrix for each Load Case
                Dim FEA_Single_LoadCase As New Meca_RisFEA.clsRisFEA

                sb.AddLine("JOINT LOAD", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                sb.AddLine("*", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                For i1 As Integer = 0 To Joints.Count - 1
                    Dim Ind As Integer = FEA_Single_LoadCase.MatrixRow(i1, 1)

                    Dim JntFx As Double = PrimeLoad.Forces(Ind)
                    Dim JntFy As Double = PrimeLoad.Forces(Ind + 1)
                    Dim JntFz As Double = PrimeLoad.Forces(Ind + 2)
                    Dim JntMx As Double = PrimeLoad.Forces(Ind + 3)
                    Dim JntMy As Double = PrimeLoad.Forces(Ind + 4)
                    Dim JntMz As Double = PrimeLoad.Forces(Ind + 5)

                    ' Only nonzero components are appended, and a joint whose six values are all
                    ' zero gets no line. For example, entries 0, -500, 0, 0, 0, 0 on joint 3 give
                    ' "3 FY -500" in the formatted unit.
                    Dim NoneZero As Boolean = False
                    Dim JntLoad As String = Joints(i1).Num.ToString

                    If JntFx <> 0.0 Then
                        JntLoad &= " FX " & Unit_Force.SendStrToForm(JntFx, Units, False, False)
                        NoneZero = True
                    End If
                    If JntFy <> 0.0 Then
                        JntLoad &= " FY " & Unit_Force.SendStrToForm(JntFy, Units, False, False)
                        NoneZero = True
                    End If
                    If JntFz <> 0.0 Then
                        JntLoad &= " FZ " & Unit_Force.SendStrToForm(JntFz, Units, False, False)
                        NoneZero = True
                    End If
                    If JntMx <> 0.0 Then
                        JntLoad &= " MX " & Unit_Force.SendStrToForm(JntMx, Units, False, False)
                        NoneZero = True
                    End If
                    If JntMy <> 0.0 Then
                        JntLoad &= " MY " & Unit_Force.SendStrToForm(JntMy, Units, False, False)
                        NoneZero = True
                    End If
                    If JntMz <> 0.0 Then
                        JntLoad &= " MZ " & Unit_Force.SendStrToForm(JntMz, Units, False, False)
                        NoneZero = True
                    End If

                    If NoneZero Then sb.AddLine(JntLoad, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                Next
                sb.AddBlank()
                sb.AddBlank()

            Next

            '///////////////////////////////////////////////////
            'Loop Through CombinationLoads

            Dim LoadCounter As Integer = NumPrimeCases

            If ComboLoads IsNot Nothing Then

                For i1 As Integer = 0 To ComboLoads.Count - 1

                    Dim ComboLoad As Meca_Loading.clsLoadCombo = ComboLoads(i1)
                    Dim Combo_Factors As Bluebit.MatrixLibrary.Matrix = ComboLoad.LoadMatrix

                    LoadCounter = LoadCounter + 1

                    sb.AddLine("LOAD COMBINATION " & LoadCounter.ToString & " " & ComboLoad.Desc_Long, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                    Dim Str_ComboLoad As String = ""

                    ' Each factor finds its primary case by LoadType and writes that case's Number
                    ' with three decimals, giving "1 1.200 2 1.600 ". These numbers refer to the
                    ' primary headers above, so each Number must equal the i + 1 used there.
                    For j1 As Integer = 0 To ComboLoads(i1).Load_Factors.Count - 1
                        Dim LoadType As String = ComboLoad.Load_Factors(j1).LoadType
                        Dim IndLoads As Integer = PrimaryLoads.Find_LoadType_Index(LoadType)
                        Dim LoadCaseNum As Integer = PrimaryLoads(IndLoads).Number
                        Dim LoadFact As Double = ComboLoad.Load_Factors(j1).Factor
                        Str_ComboLoad &= LoadCaseNum.ToString & " " & Format(LoadFact, "0.000") & " "
                    Next

                    sb.AddLine(Str_ComboLoad, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                    sb.AddBlank()
                    sb.AddBlank()

                Next
            End If


            'Send back sb
            StaadPro_LoadCases = sb

        Catch ex As Exception
            If GlobalState.ShowErrors Then
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            Else
                Throw ex
            End If

        End Try

    End Function

    ''' <summary>STAAD units of lengths and forces in the lb-ft or kg-m system, for a UNIT line.</summary>
    Public Function StaadPro_Units_lbft_kgm(ByVal Units As String) As String
        ' Any Units value other than MecaUS is treated as metric.
        Return If(Units = MecaUnits.MecaUS, "FEET POUND", "METER KG")
    End Function

    ''' <summary>STAAD units of lengths and forces in the lb-in or N-mm system, for a UNIT line.</summary>
    Public Function StaadPro_Units_lbin_Nmms(ByVal Units As String) As String
        ' As above, only MecaUS selects the inch-pound system.
        Return If(Units = MecaUnits.MecaUS, "INCHES POUND", "MMS NEWTON")
    End Function

    ''' <summary>Writes the UNIT line of the lb-ft or kg-m system.</summary>
    Public Sub StaadPro_Units_PoundFeet(ByVal RTB As RichTextBox, ByVal Units As String)
        ' Writes the line straight into the RichTextBox rather than into an output collection.
        MecaRTB.RTB_Norm_Line(RTB, 0, "UNIT " & StaadPro_Units_lbft_kgm(Units))
    End Sub

    ''' <summary>Writes the UNIT line of the lb-in or N-mm system.</summary>
    Public Sub StaadPro_Units_PoundInch(ByVal RTB As RichTextBox, ByVal Units As String)
        MecaRTB.RTB_Norm_Line(RTB, 0, "UNIT " & StaadPro_Units_lbin_Nmms(Units))
    End Sub

    ''' <summary>
    ''' Joins the numbers of Keys (members, joints) that carry the same text in Values into one
    ''' line per text, in the order the texts first come, runs of numbers written "a TO b". With
    ''' KeysFirst the numbers lead the line; otherwise a text that ends in ALL, when there is more
    ''' than one text, gets the member list in place of ALL. Descs, when given, is cut down to the
    ''' description of each line. Each line is indented by Indent spaces.
    ''' </summary>
    Public Function StaadPro_Consolidate(ByVal Keys As ArrayList, ByVal Values As ArrayList, Optional ByRef Descs As ArrayList = Nothing,
                                         Optional ByVal Indent As Integer = 0, Optional ByVal KeysFirst As Boolean = False) As ArrayList
        ' First pass: each distinct trimmed value gets one entry in Texts and a matching group of
        ' keys, in order of first appearance. When Descs is given, the description of the first
        ' key with that text is kept.
        Dim Texts As New List(Of String), Groups As New List(Of List(Of String)), NewDescs As New ArrayList
        For i As Integer = 0 To Keys.Count - 1
            Dim k As Integer = Texts.IndexOf(CStr(Values(i)).Trim)
            If k < 0 Then
                Texts.Add(CStr(Values(i)).Trim)
                Groups.Add(New List(Of String))
                k = Texts.Count - 1
                If Descs IsNot Nothing Then NewDescs.Add(Descs(i))
            End If
            Groups(k).Add(CStr(Keys(i)))
        Next
        Dim Lines As New ArrayList
        For k As Integer = 0 To Texts.Count - 1
            ' Runs are found by comparing Val of neighbouring keys within a group. For example,
            ' keys 1, 2, 3, 5 give "1 TO 3" and "5". Only keys that follow each other in the group
            ' and rise by exactly one are joined.
            Dim Nums As New List(Of String), i As Integer = 0
            While i < Groups(k).Count
                Dim j As Integer = i
                While j + 1 < Groups(k).Count AndAlso Val(Groups(k)(j + 1)) = Val(Groups(k)(j)) + 1
                    j += 1
                End While
                Nums.Add(If(j > i, Groups(k)(i) & " TO " & Groups(k)(j), Groups(k)(i)))
                i = j + 1
            End While
            Dim Text As String = Texts(k)
            ' As an example, values "A ALL", "A ALL", "B ALL", "A ALL" for keys 1, 2, 3, 5 give "A
            ' MEMB 1 TO 2 5" and "B MEMB 3". If every value were "A ALL", the single line would
            ' stay "A ALL".
            If KeysFirst Then
                Text = String.Join(" ", Nums) & " " & Text
            ElseIf Texts.Count > 1 And Text.EndsWith(" ALL") Then
                Text = Text.Substring(0, Text.Length - 4) & " MEMB " & String.Join(" ", Nums)
            End If
            Lines.Add(Space(Indent) & Text)
        Next
        ' Descs is replaced only when one was passed in, leaving it the same length and order as
        ' the returned lines.
        If Descs IsNot Nothing Then Descs = NewDescs
        Return Lines
    End Function

End Module
End Namespace
