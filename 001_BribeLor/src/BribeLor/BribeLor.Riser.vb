' Runs a vortex-shedding check for the risers in this collection under the vortex code chosen in
' Codes, adding report sections to Output and nodal load vectors to Loads. The damping criteria of
' the first riser are checked first, and for guyed risers a Bs under 0.006 may be raised to 0.006.
' For each code, the wind speed is converted into that code's wind object, and a fresh clone of
' the code object is run for every mode and FEA riser pair. The shedding summary then yields one
' index that picks the governing clone, FEA model and mode from lists filled in the same order.
' The governing clone replaces the code object held in Codes, and its load collections become load
' vectors along global z or x. DynModes_All is shared state that each FEA branch clears and
' refills, so afterwards it holds only the latest run's modes.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports IxmeTo
Imports Bluebit.MatrixLibrary
Imports MecaLibrary
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.Meca_FEA.clsNode
Imports MecaLibrary.Meca_FEA.clsNode_Collection
Imports MecaLibrary.Meca_FEA.clsContstraint_Collection
Imports MecaLibrary.Meca_Loading
Imports MecaLibrary.Meca_Loading.clsLoadPrimary_Collection
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MembJointLoads

Namespace BribeLor
Partial Public Module Riser
    Partial Public Class clsRiser_Collection
        Inherits CollectionBase

#Region "Loading Calculations"
        ''' <summary>
        ''' Only the EURO branch returns its result as a filled matrix; other results leave through
        ''' the ByRef arguments. DynMode_Vortex is read as a switch: the STS16 and EURO branches run
        ''' the per-riser vortex calculation only when it is not Nothing. It is then overwritten
        ''' with the governing mode by the STS16, CICIND10 and non-strake EURO branches, while the
        ''' Indian and ISO branches leave it as passed. Loads, Output and TOC are only appended to
        ''' here, never cleared.
        ''' </summary>
        Public Function Load_Vortex(ByVal FEA_Collection As MecaLibrary.Meca_RisFEA.clsRisFEA_Collection,
                                    ByRef DynMode_Vortex As MecaLibrary.Meca_FEA.clsDynMode,
                                    ByRef Loads As clsLoadPrimary_Collection,
                                    ByVal Units As String,
                                    ByRef TOC As MecaLibrary.MecaOutput.clsTOC_Collection,
                                    ByRef Output As MecaLibrary.MecaOutput.clsOutput_Collection,
                                    Optional ByVal Damp_Pad_Est As Boolean = False) As Matrix
            ' F_Downstream starts as an empty matrix, and only the EURO branch fills it. STS16,
            ' CICIND10, a disabled vortex code, the strakes path and ISO (when an FEA collection is given)
            ' set it to Nothing. Indian, an unlisted code, and EURO with no loads return it empty.
            ' Callers must therefore handle both Nothing and an empty matrix.
            Dim F_Downstream As New Matrix
            ' List(0) is read before the Try, so an empty collection raises an out-of-range
            ' exception that reaches the caller even during simulation. Riser_Damp is the target
            ' of the outer With, so each bare member access below refers to it, except inside the
            ' nested With blocks for the wind objects.
            Dim Riser_Damp As Damp_Criteria_Module.clsDamp_Criteria = List(0).Damp_Criteria
            With Riser_Damp

                ' The Try covers the damping update and every code branch; the Catch decides
                ' whether a failure is logged or rethrown.
                Try
                    'Check if the Bs is below 0.006 
                    If IsGuyed() Then
                        ' Too_Low becomes True when any single mode is under 0.006, and one low
                        ' mode is enough to trigger the update for all modes.
                        Dim Too_Low As Boolean = False
                        Dim iMode As Integer
                        For iMode = 0 To .NumOfModes - 1
                            ' Bs is read from index 1 while BS_Manual_List is written from index
                            ' 0, so mode iMode maps to Bs(iMode + 1) and BS_Manual_List(iMode).
                            ' With NumOfModes = 3, Bs(1) to Bs(3) are checked and
                            ' BS_Manual_List(0) to BS_Manual_List(2) are overwritten.
                            If .Bs(iMode + 1) < 0.006 Then
                                Too_Low = True
                            End If
                        Next

                        If Too_Low Then
                            ' Interactive runs ask first; if the user answers No, nothing is
                            ' changed and the analysis continues with the low Bs values.
                            If Not AppState.GlobalState.IsSimulating Then
                                If MsgBox("BS less than 0.006. BS will be revised to 0.006 prior to analysis", vbYesNo, "Update BS") = vbYes Then
                                    ' For manual damping criteria, every mode's manual
                                    ' entry is set to 0.006, including entries that were above it.
                                    If .Criteria_Struc = DampCriteria_Manual Then
                                        'Update the BS table
                                        For iMode2 As Integer = 0 To .NumOfModes - 1
                                            .BS_Manual_List(iMode2) = 0.006
                                        Next
                                    Else 'Pipe Stack
                                        ' For other criteria the table is not edited; the stack
                                        ' type is switched to guyed (Bs 0.006) instead.
                                        .STS_Stack_Type = STS_StackType_Guyed
                                    End If
                                End If
                            Else
                                ' During simulation there is no prompt, and the same update as a
                                ' Yes answer is applied unconditionally, so the run is not held up
                                ' by a dialog.
                                If .Criteria_Struc = DampCriteria_Manual Then
                                    'Update the BS table
                                    For iMode2 As Integer = 0 To .NumOfModes - 1
                                        .BS_Manual_List(iMode2) = 0.006
                                    Next
                                Else 'Pipe Stack
                                    .STS_Stack_Type = STS_StackType_Guyed
                                End If
                            End If
                        End If

                    End If

                    ' For strakes no code check runs. Only a disclaimer is written: the red
                    ' header when no strakes are defined, otherwise the criteria's own disclaimer
                    ' text.
                    If .Vortex_Device = VorDev_Strakes Then
                        ' For strakes only the report changes: no loads are added, DynMode_Vortex
                        ' is left untouched and the code objects in Codes are not replaced.
                        If .Strakes.IsStrakeEmpty Then
                            Output.AddHdr("Vortex Force", Units, "", "Strakes are selected but none are defined", HorizontalAlignment.Left, Color.Red)
                        Else
                            Output.AddHdr("Vortex Disclaimer", Units, "")
                            Output.AddBlank()
                            Output.Add(.Strake_Disclaimer)
                        End If
                        F_Downstream = Nothing
                    Else

                        ' A code not listed in these cases, such as BS 4076, runs no check
                        ' and returns the empty matrix.
                        Select Case Codes.Vortex
                            ' The conversion below writes into Codes.Wind_ASCE705 even while
                            ' another wind code is active, so later reads of that object see the
                            ' converted values.
                            Case Code_Vortex_STS16
                                'Calculate Wind
                                If Codes.Wind <> Code_Wind_ASCE705 Then
                                    ' Inside this nested With the leading dot refers to
                                    ' Codes.Wind_ASCE705, not to Riser_Damp; the outer meaning
                                    ' returns after End With.
                                    With Codes.Wind_ASCE705
                                        .Exposure = "C"
                                        .Category = 2
                                        .Entered_ASCE710_Speed = False
                                        If Codes.Wind = Code_Wind_ASCE710 Then Codes.Wind_ASCE705.Category = Codes.Wind_ASCE710.Category
                                        ' This is skipped when the wind code is ASCE 7-05.
                                        ' Otherwise the Wind_ASCE705 object is reset to exposure C
                                        ' and category 2, taking the Wind_ASCE710 category when
                                        ' the wind code is ASCE 7-10, and the converted speed
                                        ' is then stored in V_Input.
                                        .V_Input = Codes.WindConversion(Nothing).Vortex_Convert_Wind_Speed(Codes.WindConversion(Output), Codes.Wind_ASCE705.Basis, "ASCE710", Units, Output)
                                    End With
                                End If

                                'BS Calculation for Collection
                                Dim Width_Unstrake As Double = 0
                                Dim iMinRef As Integer
                                ' Vortex_Output, Vortex_Collection, FEA_RisFems and DynModes_All
                                ' are parallel lists read with the single iMinRef from the
                                ' summary, so position k in each must describe the same mode and
                                ' riser. In this branch Vortex_Output is filled only when
                                ' DynMode_Vortex was passed in, which is why its later use is
                                ' guarded by a count check.
                                Dim Vortex_Output As New List(Of clsOutput_Collection)
                                Dim Vortex_Collection As New List(Of IxmeTo.Code_STS.clsVortex_STS16)
                                Dim FEA_RisFems As New List(Of clsRisFEA)

                                Dim STS_Loads As New List(Of clsMembJointLoad_Collection)
                                Dim FAT_Loads As New List(Of clsMembJointLoad_Collection)

                                If FEA_Collection IsNot Nothing Then
                                    ' DynModes_All is a member list shared with other calls;
                                    ' clearing it drops modes from earlier runs so the summary
                                    ' sees only this run's pairs.
                                    DynModes_All.Clear()

                                    ' The number of modes examined is the smaller of the damping
                                    ' criteria's mode count and the code's own NumOfModes_Vortex;
                                    ' if either is 0, the loop body never runs.
                                    For iMode As Integer = 0 To Math.Min(.NumOfModes, Codes.Vortex_STS16.NumOfModes_Vortex) - 1

                                        ' The mode loop is outer and the riser loop inner, so with
                                        ' R risers the flat index of a pair is iMode * R plus the
                                        ' riser's position. For example, with 2 modes and 3 risers
                                        ' there are 6 entries, and index 4 is the second mode of
                                        ' the second riser.
                                        For Each FEA_Riser As clsRisFEA In FEA_Collection
                                            Dim DynMode_Riser As clsDynMode = FEA_Riser.DynModes(iMode)

                                            ' Each pair gets its own clone so that the results and
                                            ' load collections computed for it stay with that
                                            ' pair. Running them all on Codes.Vortex_STS16 itself
                                            ' would leave only the last pair's state to store.
                                            Dim Loop_Vortex As IxmeTo.Code_STS.clsVortex_STS16 = Codes.Vortex_STS16.Clone()

                                            Dim Vortex_Ouput_Temp As clsOutput_Collection
                                            If DynMode_Vortex IsNot Nothing Then
                                                Vortex_Ouput_Temp = Loop_Vortex.Vortex_Variable(FEA_Riser, DynMode_Riser, Codes.Wind_ASCE705, Defl_Criteria, Riser_Damp, Units, TOC)
                                                Vortex_Output.Add(Vortex_Ouput_Temp)
                                            End If
                                            Vortex_Collection.Add(Loop_Vortex)
                                            FEA_RisFems.Add(FEA_Riser)

                                            ' Only modes that exist are collected into
                                            ' DynModes_All for the summary.
                                            If DynMode_Riser IsNot Nothing Then DynModes_All.Add(DynMode_Riser)


                                        Next
                                    Next

                                    ' Vortex_Geom is passed as the last summary flag. It is False
                                    ' when strakes are used or the deflection criteria is
                                    ' DeflCriteria_Meca, and True otherwise.
                                    Dim Vortex_Geom As Boolean
                                    If .Vortex_Device = VorDev_Strakes Then
                                        Vortex_Geom = False
                                    Else
                                        If Defl_Criteria.Vortex_Criteria = DeflCriteria_Meca Then
                                            Vortex_Geom = False
                                        Else
                                            Vortex_Geom = True
                                        End If
                                    End If

                                    If Not .Vortex_Device = VorDev_Strakes Then
                                        ' The summary receives iMinRef, and the index it holds
                                        ' after the call selects the governing entry in each
                                        ' parallel list; it is 0 unless the summary changes it.
                                        Output.Add(DynModes_All.Vortex_Shedding_Summary(iMinRef, Units, TOC, True, False, True, Vortex_Geom))
                                        ' The governing mode is handed back through the ByRef
                                        ' argument so the caller can use it after this call.
                                        DynMode_Vortex = DynModes_All(iMinRef)

                                        Output.AddBlank()
                                        Output.AddHdr("FEA Results at Critical Strake", Units)

                                        ' When DynMode_Vortex came in as Nothing, no per-pair
                                        ' output was gathered, and this check prevents indexing an
                                        ' empty list.
                                        If Vortex_Output.Count > 0 Then Output.Add(Vortex_Output(iMinRef))

                                        ' The governing clone replaces the STS16 object in Codes,
                                        ' so later reads of Codes.Vortex_STS16 see that pair's
                                        ' static and fatigue loads.
                                        Codes.Vortex_STS16 = Vortex_Collection(iMinRef)
                                        Dim STS_Loads_Collection As clsMembJointLoad_Collection = Codes.Vortex_STS16.StaticLoads
                                        ' Static loads become a nodal vector on the governing FEA
                                        ' model along global z, the same direction used for the
                                        ' fatigue vector below.
                                        Dim F_Load_Primary As Vector = FEA_RisFems(iMinRef).Create_Load_Vector(STS_Loads_Collection, Direction_Vector(0, 0, 1))
                                        Dim Title, Sub_Title As String
                                        Title = "FEA nodal load vector for resonant loading"
                                        Sub_Title = "Primary Piping Load"
                                        Output.AddBlank()
                                        ' The printed table is skipped for an empty collection,
                                        ' but the vector is still added to Loads. In this path
                                        ' Loads therefore receives both the static and the fatigue
                                        ' entry.
                                        If STS_Loads_Collection.Count > 0 Then Output.Add(STS_Loads_Collection.Output(FEA_RisFems(iMinRef), 0, Title, Sub_Title, "", Units, TOC))
                                        Loads.Add("Vortex Before CF", "Primary", "Vortex Static", F_Load_Primary)

                                        Dim FAT_Loads_Collection As clsMembJointLoad_Collection = Codes.Vortex_STS16.FatigueLoads
                                        Dim F_Load_FAT As Vector = FEA_RisFems(iMinRef).Create_Load_Vector(FAT_Loads_Collection, Direction_Vector(0, 0, 1))
                                        Title = "FEA nodal load vector for fatigue loading"
                                        Sub_Title = "Primary Piping Load"
                                        Output.AddBlank()
                                        ' The elevation adjustment passed here is 0, whereas the
                                        ' CICIND10, Indian and EURO branches pass
                                        ' RefElevs.Elev_Adj().
                                        If FAT_Loads_Collection.Count > 0 Then Output.Add(FAT_Loads_Collection.Output(FEA_RisFems(iMinRef), 0, Title, Sub_Title, "", Units, TOC))
                                        Loads.Add("Vortex Before CF", "Primary", "Vortex Fatigue", F_Load_FAT)
                                    End If
                                End If
                                ' This line runs whether or not an FEA collection was given, so
                                ' STS16 always returns Nothing.
                                F_Downstream = Nothing
                                Exit Select

                            Case Code_Vortex_CICIND10
                                'Calculate Wind
                                If Codes.Wind <> Code_Wind_CICIND10 Then
                                    ' The conversion applies only when another wind code is
                                    ' active; when CICIND10 wind is already selected, its own Vb
                                    ' is used unchanged. The leading dot here refers to
                                    ' Codes.Wind_CICIND10.
                                    With Codes.Wind_CICIND10
                                        .Vb = Codes.WindConversion(Nothing).Vortex_Convert_Wind_Speed(Codes.WindConversion(Nothing), Codes.Wind_CICIND10.Basis, "ASCE710", Units, Output)
                                        ' The converted speed is scaled by Metric_Per_English
                                        ' before it is kept. The STS16 branch stores its converted
                                        ' speed without this step.
                                        .Vb = .Vb * Unit_Velocity.Metric_Per_English
                                    End With
                                End If

                                'BS Calculation for Collection
                                Dim Width_Unstrake As Double = 0
                                Dim iMinRef As Integer
                                Dim Vortex_Output As New List(Of clsOutput_Collection)
                                Dim Vortex_Collection As New List(Of IxmeTo.Code_CICIND10.clsVortex_CICIND10)
                                Dim FEA_RisFems As New List(Of clsRisFEA)

                                Dim STS_Loads As New List(Of clsMembJointLoad_Collection)
                                Dim FAT_Loads As New List(Of clsMembJointLoad_Collection)

                                If FEA_Collection IsNot Nothing Then
                                    DynModes_All.Clear()

                                    ' The pairs are ordered by mode first, as in STS16. Here every
                                    ' list receives one entry per pair, so all four lists have the
                                    ' same length.
                                    For iMode As Integer = 0 To Math.Min(.NumOfModes, Codes.Vortex_CICIND10.NumOfModes_Vortex) - 1

                                        For Each FEA_Riser As clsRisFEA In FEA_Collection
                                            Dim DynMode_Riser As clsDynMode = FEA_Riser.DynModes(iMode)

                                            Dim Loop_Vortex As IxmeTo.Code_CICIND10.clsVortex_CICIND10 = Codes.Vortex_CICIND10.Clone()

                                            ' Use_Full on the clone chooses between the full and
                                            ' the reduced calculation. Both take the fatigue life
                                            ' from Codes.Fatigue_CICIND10 and the reference
                                            ' elevations from RefElevs.
                                            If Loop_Vortex.Use_Full Then
                                                Vortex_Output.Add(Loop_Vortex.Vortex_Full(FEA_Riser, DynMode_Riser, Defl_Criteria, Codes.Wind_CICIND10, RefElevs, Codes.Fatigue_CICIND10.TyrsLife, Riser_Damp, Units, TOC))
                                            Else
                                                Vortex_Output.Add(Loop_Vortex.Vortex_Reduced(FEA_Riser, DynMode_Riser, Defl_Criteria, Codes.Wind_CICIND10, RefElevs, Codes.Fatigue_CICIND10.TyrsLife, Riser_Damp, Units, TOC))
                                            End If

                                            Vortex_Collection.Add(Loop_Vortex)
                                            FEA_RisFems.Add(FEA_Riser)
                                            DynModes_All.Add(DynMode_Riser)
                                        Next
                                    Next

                                    ' Vortex_Output is indexed without a count check, so if no
                                    ' pairs were produced (no risers or zero modes) the index
                                    ' throws and control passes to the Catch.
                                    Output.Add(DynModes_All.Vortex_Shedding_Summary(iMinRef, Units, TOC, True, False, False))
                                    Output.Add(Vortex_Output(iMinRef))
                                    DynMode_Vortex = DynModes_All(iMinRef)
                                    ' The governing clone is stored before the strakes test, so
                                    ' Codes.Vortex_CICIND10 is replaced even when no loads are
                                    ' added.
                                    Codes.Vortex_CICIND10 = Vortex_Collection(iMinRef)

                                    If Not .Vortex_Device = VorDev_Strakes Then
                                        Dim FAT_Loads_Collection As clsMembJointLoad_Collection = Codes.Vortex_CICIND10.FatigueLoads
                                        Dim F_Load_FAT As Vector = FEA_RisFems(iMinRef).Create_Load_Vector(FAT_Loads_Collection, Direction_Vector(0, 0, 1))
                                        Dim Title As String = "FEA nodal load vector for fatigue amplitude cross-flow extreme value loading"
                                        Dim Sub_Title As String = "FEA Results at Max. Amplitude Cross-flow Fatigue Extreme Equivalent Loading"
                                        ' Unlike in STS16, the fatigue table is printed even when
                                        ' the collection is empty, with elevations shifted by
                                        ' RefElevs.Elev_Adj().
                                        Output.Add(FAT_Loads_Collection.Output(FEA_RisFems(iMinRef), RefElevs.Elev_Adj(), Title, Sub_Title, "", Units, TOC))
                                        Loads.Add("Vortex Before CF", "Primary", "Vortex Fatigue", F_Load_FAT)
                                    End If
                                End If
                                ' As in STS16, Nothing is returned whether or not the FEA block
                                ' ran.
                                F_Downstream = Nothing
                                Exit Select

                            Case Code_Vortex_Indian
                                'Calculate Wind
                                If Codes.Wind <> Code_Wind_INDIAN Then
                                    With Codes.Wind_Indian
                                        ' The leading dot refers to Codes.Wind_Indian. The
                                        ' converted speed is rescaled by Metric_Per_English on the
                                        ' next line, as in the CICIND10 branch.
                                        .V = Codes.WindConversion(Nothing).Vortex_Convert_Wind_Speed(Codes.WindConversion(Nothing), Codes.Wind_Indian.Basis, "ASCE710", Units, Output)
                                        .V = .V * Unit_Velocity.Metric_Per_English
                                    End With
                                End If
                                Dim Vortex_ASMEs As New ArrayList
                                Dim Vortex_AISCs As New ArrayList
                                Dim Vortex_CSAs As New ArrayList
                                Dim Vortex_NZSs As New ArrayList
                                Dim Vortex_BS7608s As New ArrayList
                                Dim Vortex_Indian79s As New ArrayList
                                Dim Vortex_Inpro79s As New ArrayList
                                Dim Vortex_Indian14s As New ArrayList
                                Dim Vortex_Inpro14s As New ArrayList

                                Dim Width_Unstrake As Double = 0
                                Dim iMinRef As Integer
                                Dim Vortex_Output As New List(Of clsOutput_Collection)
                                Dim Vortex_Collection As New List(Of IxmeTo.Code_Indian.clsVortex_Indian)
                                Dim FEA_RisFems As New List(Of clsRisFEA)

                                Dim ALNG_Loads As New List(Of clsMembJointLoad_Collection)
                                Dim ACRS_Loads As New List(Of clsMembJointLoad_Collection)

                                If FEA_Collection IsNot Nothing Then
                                    DynModes_All.Clear()

                                    ' As in the other FEA branches, the mode count is capped by
                                    ' this code's own NumOfModes_Vortex.
                                    For iMode As Integer = 0 To Math.Min(.NumOfModes, Codes.Vortex_Indian.NumOfModes_Vortex) - 1

                                        For Each FEA_Riser As clsRisFEA In FEA_Collection
                                            Dim DynMode_Riser As clsDynMode = FEA_Riser.DynModes(iMode)

                                            Dim Loop_Vortex As IxmeTo.Code_Indian.clsVortex_Indian = Codes.Vortex_Indian.Clone()
                                            ' The Indian calculation also receives IsLined, which
                                            ' none of the other codes are given.
                                            Vortex_Output.Add(Loop_Vortex.Vortex(FEA_Riser, DynMode_Riser, Codes.Wind_Indian, Defl_Criteria, Riser_Damp, IsLined, Units, TOC))

                                            Vortex_Collection.Add(Loop_Vortex)
                                            FEA_RisFems.Add(FEA_Riser)
                                            DynModes_All.Add(DynMode_Riser)
                                        Next
                                    Next

                                    Output.Add(DynModes_All.Vortex_Shedding_Summary(iMinRef, Units, TOC, True, False, True))
                                    Output.Add(Vortex_Output(iMinRef))
                                    ' This branch stores the governing clone but does not write
                                    ' the governing mode back to DynMode_Vortex, so the caller
                                    ' keeps what it passed in.
                                    Codes.Vortex_Indian = Vortex_Collection(iMinRef)

                                    Dim ALNG_Loads_Collection As clsMembJointLoad_Collection = Codes.Vortex_Indian.AlongLoads
                                    Dim ACRS_Loads_Collection As clsMembJointLoad_Collection = Codes.Vortex_Indian.AcrossLoads
                                    ' In-line loads are applied along global x and cross-flow
                                    ' loads along global z, so the two vectors act at right angles
                                    ' to each other.
                                    Dim F_Load_Primary As Vector = FEA_RisFems(iMinRef).Create_Load_Vector(ALNG_Loads_Collection, Direction_Vector(1, 0, 0))
                                    Dim F_Load_SCF As Vector = FEA_RisFems(iMinRef).Create_Load_Vector(ACRS_Loads_Collection, Direction_Vector(0, 0, 1))
                                    Dim Title As String
                                    Dim Sub_Title As String
                                    ' Each load vector is added only when its collection has
                                    ' entries. Cross-flow loads go to the "Vortex After CF" group
                                    ' with an empty second label, while the in-line loads below go
                                    ' to "Vortex Before CF" under "Primary".
                                    If ACRS_Loads_Collection.Count > 0 Then
                                        Title = "FEA nodal load vector for cross-flow extreme value loading"
                                        Sub_Title = "FEA Results at Max. Amplitude Cross-flow Extreme Value Loading"
                                        Output.Add(ACRS_Loads_Collection.Output(FEA_RisFems(iMinRef), RefElevs.Elev_Adj(), Title, Sub_Title, "", Units, TOC))
                                        Loads.Add("Vortex After CF", "", "Vortex F (Across)", F_Load_SCF)
                                    End If

                                    If ALNG_Loads_Collection.Count > 0 Then
                                        Title = "FEA nodal load vector for in-line extreme value loading"
                                        Sub_Title = "FEA Results at Max. Amplitude In-line Extreme Value Loading"
                                        Output.Add(ALNG_Loads_Collection.Output(FEA_RisFems(iMinRef), RefElevs.Elev_Adj(), Title, Sub_Title, "", Units, TOC))
                                        Loads.Add("Vortex Before CF", "Primary", "Vortex F (In-line)", F_Load_Primary)
                                    End If
                                End If
                                Exit Select

                            Case Code_Vortex_Euro
                                'Calculate Wind
                                If Codes.Wind <> Code_Wind_EURO Then
                                    With Codes.Wind_EURO
                                        ' The leading dot refers to Codes.Wind_EURO. The converted
                                        ' basic speed is rescaled by Metric_Per_English before it
                                        ' is kept, as in the Indian branch.
                                        .Vbo = Codes.WindConversion(Nothing).Vortex_Convert_Wind_Speed(Codes.WindConversion(Nothing), Codes.Wind_EURO.Basis, "ASCE710", Units, Output)
                                        .Vbo = .Vbo * Unit_Velocity.Metric_Per_English
                                    End With
                                End If
                                Dim Vortex_ASMEs As New ArrayList
                                Dim Vortex_AISCs As New ArrayList
                                Dim Vortex_CSAs As New ArrayList
                                Dim Vortex_NZSs As New ArrayList
                                Dim Vortex_BS7608s As New ArrayList
                                Dim Vortex_Indian79s As New ArrayList
                                Dim Vortex_Inpro79s As New ArrayList
                                Dim Vortex_Indian14s As New ArrayList
                                Dim Vortex_Inpro14s As New ArrayList

                                Dim Width_Unstrake As Double = 0
                                Dim iMinRef As Integer
                                Dim Vortex_Output As New List(Of clsOutput_Collection)
                                Dim Vortex_Collection As New List(Of IxmeTo.Code_Euro.clsVortex_Euro)
                                Dim FEA_RisFems As New List(Of clsRisFEA)

                                Dim STS_Loads As New List(Of clsMembJointLoad_Collection)
                                Dim FAT_Loads As New List(Of clsMembJointLoad_Collection)

                                If FEA_Collection IsNot Nothing Then
                                    DynModes_All.Clear()

                                    For iMode As Integer = 0 To Math.Min(.NumOfModes, Codes.Vortex_Euro.NumOfModes_Vortex) - 1

                                        For Each FEA_Riser As clsRisFEA In FEA_Collection
                                            Dim DynMode_Riser As clsDynMode = FEA_Riser.DynModes(iMode)

                                            Dim Loop_Vortex As IxmeTo.Code_Euro.clsVortex_Euro = Codes.Vortex_Euro.Clone()

                                            Dim Vortex_Output_Temp As clsOutput_Collection
                                            ' When DynMode_Vortex is Nothing, Vortex_Select is not
                                            ' run, and the clone is stored in Vortex_Collection
                                            ' without any calculation having been done on it.
                                            If DynMode_Vortex IsNot Nothing Then
                                                Vortex_Output_Temp = Loop_Vortex.Vortex_Select(FEA_Riser, DynMode_Riser, Defl_Criteria, Codes.Wind_EURO, 20, Riser_Damp, Units, TOC)
                                                Vortex_Output.Add(Vortex_Output_Temp)
                                            End If

                                            Vortex_Collection.Add(Loop_Vortex)
                                            FEA_RisFems.Add(FEA_Riser)
                                            DynModes_All.Add(DynMode_Riser)
                                        Next
                                    Next

                                    ' The strakes form of the summary passes False for both the
                                    ' first and the geometry flags and leaves DynMode_Vortex
                                    ' untouched. The other form hands the governing mode back to
                                    ' the caller.
                                    If .Vortex_Device = VorDev_Strakes Then
                                        Output.Add(DynModes_All.Vortex_Shedding_Summary(iMinRef, Units, TOC, False, False, True, False))
                                    Else
                                        Output.Add(DynModes_All.Vortex_Shedding_Summary(iMinRef, Units, TOC, True, False, True))
                                        DynMode_Vortex = DynModes_All(iMinRef)
                                    End If

                                    If Not .Vortex_Device = VorDev_Strakes Then
                                        If Vortex_Output.Count > 0 Then Output.Add(Vortex_Output(iMinRef))
                                        ' The governing clone becomes Codes.Vortex_Euro, and its
                                        ' VortexLoads collection supplies the only load vector
                                        ' that this function returns as a matrix.
                                        Codes.Vortex_Euro = Vortex_Collection(iMinRef)
                                        Dim Euro_Loads_Collection As clsMembJointLoad_Collection = Codes.Vortex_Euro.VortexLoads
                                        Dim F_Load_Primary As Vector = FEA_RisFems(iMinRef).Create_Load_Vector(Euro_Loads_Collection, Direction_Vector(0, 0, 1))
                                        Dim Title, Sub_Title As String
                                        ' When the collection is empty, nothing is added to Loads
                                        ' and F_Downstream stays the empty matrix created at the
                                        ' start.
                                        If Euro_Loads_Collection.Count > 0 Then
                                            Title = "FEA Nodal Load Vector at Governing Resonance Vortex Shedding Electrode"
                                            Sub_Title = Title
                                            Output.Add(Euro_Loads_Collection.Output(FEA_RisFems(iMinRef), RefElevs.Elev_Adj(), Title, Sub_Title, "", Units, TOC))
                                            Loads.Add("Vortex Before CF", "", "Vortex F", F_Load_Primary)
                                            ' The load vector is copied into column 0 of an n-by-1
                                            ' matrix; for example, a vector of length 60 gives a
                                            ' 60-by-1 F_Downstream.
                                            F_Downstream.Resize(F_Load_Primary.Length, 1)
                                            F_Downstream.SetColumn(0, F_Load_Primary)
                                        End If
                                    End If
                                End If
                                Exit Select

                            ' A disabled vortex code performs no vortex calculation and returns Nothing.
                            Case Code_Vortex_Disable
                                F_Downstream = Nothing
                                Exit Select

                            Case Code_Vortex_ISO13705
                                Dim Vortex_ASMEs As New ArrayList
                                Dim Vortex_AISCs As New ArrayList
                                Dim Vortex_CSAs As New ArrayList
                                Dim Vortex_NZSs As New ArrayList
                                Dim Vortex_BS7608s As New ArrayList
                                Dim Vortex_Indian79s As New ArrayList
                                Dim Vortex_Inpro79s As New ArrayList
                                Dim Vortex_Indian14s As New ArrayList
                                Dim Vortex_Inpro14s As New ArrayList
                                Dim Width_Unstrake As Double = 0
                                Dim iMinRef As Integer

                                Dim Vortex_Output As New List(Of clsOutput_Collection)
                                Dim Vortex_Collection As New List(Of IxmeTo.Code_ISO13705.clsVortex_ISO13705)
                                Dim FEA_RisFems As New List(Of clsRisFEA)

                                If FEA_Collection IsNot Nothing Then
                                    DynModes_All.Clear()

                                    ' ISO13705 runs no wind conversion, and its calculation takes
                                    ' only the FEA model, the mode and the damping criteria.
                                    For iMode As Integer = 0 To Math.Min(.NumOfModes, Codes.Vortex_ISO13705.NumOfModes_Vortex) - 1

                                        For Each FEA_Riser As clsRisFEA In FEA_Collection
                                            Dim DynMode_Riser As clsDynMode = FEA_Riser.DynModes(iMode)

                                            Dim Loop_Vortex As IxmeTo.Code_ISO13705.clsVortex_ISO13705 = Codes.Vortex_ISO13705.Clone()

                                            Vortex_Output.Add(Loop_Vortex.Vortex(FEA_Riser, DynMode_Riser, Riser_Damp, Units, TOC))

                                            Vortex_Collection.Add(Loop_Vortex)
                                            FEA_RisFems.Add(FEA_Riser)
                                            DynModes_All.Add(DynMode_Riser)
                                        Next
                                    Next

                                    ' This summary call passes two extra True flags after the
                                    ' geometry flag, which none of the other branches do.
                                    Output.Add(DynModes_All.Vortex_Shedding_Summary(iMinRef, Units, TOC, False, False, False, False, True, True))
                                    Output.Add(Vortex_Output(iMinRef))
                                    ' Clone is applied once more here, so Codes.Vortex_ISO13705
                                    ' holds its own copy rather than the list entry itself, unlike
                                    ' the other branches.
                                    Codes.Vortex_ISO13705 = Vortex_Collection(iMinRef).Clone

                                    F_Downstream = Nothing
                                End If
                                Exit Select
                        End Select
                    End If

                Catch myEx As Exception
                    ' During simulation the error message is logged to the export folder and
                    ' autosave is switched off. The method then returns whatever F_Downstream held
                    ' at the failure: an empty matrix, Nothing or a filled EURO matrix. Changes
                    ' already made, such as Bs updates, replaced code objects or added loads, are
                    ' not undone.
                    If AppState.GlobalState.IsSimulating Then
                        ErrorLogging.ErrorLogger.WriteLog(myEx.Message.ToString, AppState.GlobalState.ExportFolder, Nothing, True)
                        AppState.GlobalState.IsAutoSave = False
                    Else
                        ' Outside simulation the exception is rethrown to the caller, so no
                        ' partial result is returned.
                        Throw myEx
                    End If
                End Try
            End With

            ' Depending on the branch taken, the caller receives Nothing, an empty matrix, or the
            ' EURO single-column load matrix.
            Return F_Downstream
        End Function

#End Region

    End Class

End Module
End Namespace
