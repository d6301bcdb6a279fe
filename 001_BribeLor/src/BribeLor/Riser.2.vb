' Reads and writes the riser's component data, and builds the element collections used for
' analysis, drawing and weight. FileIO and Delete_Zeros pass the same call to each component
' collection in a fixed order. Sequence gathers breakpoint elevations from the selected components
' into one list, which is sorted from top to bottom and then filtered, subdivided and merged; it
' then creates one element per remaining elevation, using the diameter, thickness, corrosion,
' material and pressure found there. SequenceAll stores those results in RisElems, Elems_Drawing
' and Elems_Wt, and IsLined reads RisElems. Each public method that catches errors handles them
' the same way: when GlobalState.ShowErrors is set it logs the message and turns off autosave, and
' otherwise it rethrows.
Option Strict Off
Option Explicit On

Imports MecaLibrary
Imports Bluebit.MatrixLibrary
Imports MecaLibrary.MembJointLoads
Imports AppState
Imports ErrorLogging
Namespace BribeLor
Partial Public Module Riser

    Partial Public Class clsRiser
        Implements ICloneable

        ''' <summary>
        ''' Every component collection gets the same variable name, streams and elevation window, so
        ''' each one can pick out or write the entries it owns; the call order sets the order in
        ''' which each component reads from or writes to the shared streams.
        ''' </summary>
        Public Sub FileIO(ByVal Variable As String, ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal ReadOrWrite As String, ByVal Extract As Boolean, _
                                    ByVal TopEl As Double, ByVal BotEl As Double)
            Try
                ' PURPOSE: Find variable name and copy data to array
                If ReadOrWrite = "Read" Then Stack_Ht = 0

                ' On a read, Stack_Ht has already been reset to zero before any component is read,
                ' so nothing below sees the height from an earlier model.
                Diameters.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                Thickness.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                ' Corrosion is the only component here that also receives Stack_Ht.
                Corrosion.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl, Stack_Ht)
                RisMatls.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                StiffRings.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                Breech1_col.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                VerStiffs.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                StrucFlanges.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                Ladders.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                Platforms.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                Piping.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                Refractory.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                Pressures.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                GenAttachUni.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                GenAttachConc.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                Jackets.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                ExtLoads.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                ' Flare is called with a different signature: a Boolean made from TopEl (True when
                ' it is nonzero) and a trailing zero.
                Flare.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl <> 0, BotEl, 0)


                Baseplate.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                RisSupports.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                Breech.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                NozRound.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                Strakes.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                Damper.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                TMDCol.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                DampPad.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                Guys.FileIO(Variable, objSR, objSW, ReadOrWrite, Extract, TopEl, BotEl)
                ' Damp_Criteria receives only the streams and the read/write mode, not the
                ' variable name or the elevation window.
                Damp_Criteria.FileIO(objSR, objSW, ReadOrWrite)

            Catch ex As Exception
                ' When ShowErrors is set, the error is logged to the export folder and autosave is
                ' turned off, and the rest of the component calls in the Try block are skipped.
                ' Otherwise the exception goes to the caller.
                If GlobalState.ShowErrors = True Then
                    ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                    GlobalState.IsAutoSave = False
                Else
                    Throw ex
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Only these four collections are cleaned here, in this order. Any failure goes through
        ''' the same log-or-rethrow handling as FileIO.
        ''' </summary>
        Public Sub Delete_Zeros()
            Try
                Diameters.Delete_Zeros()
                Thickness.Delete_Zeros()
                Corrosion.Delete_Zeros()
                Pressures.Delete_Zeros()
            Catch ex As Exception
                If GlobalState.ShowErrors = True Then
                    ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                    GlobalState.IsAutoSave = False
                Else
                    Throw ex
                End If
            End Try
        End Sub


        ''' <summary>
        ''' Empties only the analysis collection; Elems_Drawing and Elems_Wt are left as they are.
        ''' </summary>
        Public Sub ClearSequenceAll()
            RisElems.Clear()
        End Sub

        ''' <summary>
        ''' Builds up to three element collections from the same model. Each flag chooses whether
        ''' its collection is rebuilt, and a collection that is not rebuilt keeps its earlier
        ''' contents.
        ''' </summary>
        Public Sub SequenceAll(Optional ByVal Seq_Anal As Boolean = True, Optional ByVal Seq_Dwg As Boolean = True, Optional ByVal Seq_Wt As Boolean = True, Optional ByVal Liftanal As Boolean = False)
            Try
                If Seq_Anal = True Then
                    ' For analysis, every component flag is True and cone division is on; only the
                    ' lift flag comes from the caller. Section properties are set up right after,
                    ' so RisElems is never left without them.
                    RisElems = Sequence(True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, True, Liftanal)
                    Setup_RisElems_SectProps()
                End If
                If Seq_Dwg = True Then
                    ' The drawing set breaks only at diameter, thickness, material, flare and
                    ' jacket elevations, with cone division off, and Delete_Zeros is then run on
                    ' the result.
                    Elems_Drawing = Sequence(True, True, True, False, False, True, True, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False)
                    Elems_Drawing.Delete_Zeros()
                End If
                If Seq_Wt = True Then
                    ' The weight set adds corrosion and refractory breaks to the drawing set's
                    ' breaks. Minimum element subdivision and cone division are off.
                    Elems_Wt = Sequence(True, True, True, True, True, True, True, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False, False)
                End If
            Catch ex As Exception
                If GlobalState.ShowErrors = True Then
                    ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                    GlobalState.IsAutoSave = False
                Else
                    Throw ex
                End If
            End Try
        End Sub




        ''' <summary>
        ''' PURPOSE: Sequences the stack for the analysis
        ''' </summary>
        ''' <remarks></remarks>
        Public Function Sequence(Optional ByVal SeqDia As Boolean = True, Optional ByVal SeqThk As Boolean = True, _
                                 Optional ByVal SeqMatl As Boolean = True, Optional ByVal SeqCor As Boolean = True, _
                                 Optional ByVal SeqRefrac As Boolean = True, Optional ByVal SeqFlare As Boolean = True, _
                                 Optional ByVal SeqJacket As Boolean = True, Optional ByVal SeqGuy As Boolean = True, _
                                 Optional ByVal SeqRings As Boolean = True, Optional ByVal SeqFlanges As Boolean = True, _
                                 Optional ByVal SeqLad As Boolean = True, _
                                 Optional ByVal SeqPlat As Boolean = True, Optional ByVal SeqPiping As Boolean = True, _
                                 Optional ByVal SeqPressures As Boolean = True, Optional ByVal SeqVerStiffs As Boolean = True, _
                                 Optional ByVal SeqMinElem As Boolean = True, Optional ByVal SeqExtLoads As Boolean = True, Optional ByVal SeqGenAttachUni As Boolean = True, _
                                    Optional ByVal SeqGenAttachConc As Boolean = True, Optional ByVal SeqBreech As Boolean = True, _
                                 Optional ByVal SeqDamper As Boolean = True, _
                                 Optional ByVal DivideConesIntoElems As Boolean = True, Optional ByVal SeqLift As Boolean = False) _
                                 As Riser_Elements.clsRisElem_Collection
            ' Elevations are collected in feet, without duplicates, through
            ' Arraylist_Add_Unique_AL and Arraylist_Add_Unique_Object. Supports, strakes,
            ' shape-factor override elevations and the baseplate elevation are added whatever the
            ' flags are, so the drawing and weight sets also break there.
            Try
                Dim Seq_List As New ArrayList
                Dim Seq_List_ElevAL As ArrayList
                Dim TempRisElems As Riser_Elements.clsRisElem_Collection
                Dim NewElev As Double
                Dim IsStressed As Boolean
                Dim Press As IxmeTo.Riser_Pressure.clsPressure
                Dim ToL As Double
                Dim ToR As Double
                Dim ElevDiff As Double
                Dim LastElev As Double
                Dim X_Found As Boolean
                Dim NextElev As Double
                Dim dmyVerStiff As IxmeTo.VerStiff_Module.clsVerStiff
                Dim Jacket_Sol As IxmeTo.Jacket.clsJacket
                Dim JR_Gap As Double
                Dim Refrac As IxmeTo.Refractory_Module.clsRefractory
                Dim tmd As IxmeTo.Module_Damping.clsTMD
                Dim tmdsd As ArrayList
                Dim ThisGuy As Module_Guys.clsGuySet
                Dim ThisGuyLug As MecaLibrary.Meca_GuyLug.clsGuyLugDetail
                Dim n As Integer

                Seq_List = New ArrayList
                ' Runs before any elevation is computed, because several steps below depend on
                ' Stack_Ht (flare offset, the 2/3 wind point, trimming above the top, and later
                ' the IsLined ratio).
                Synchronize_Stack_Ht()
                If SeqDia Then
                    'Include ring elevs in case of Ring Dia equal existing Dia then remove
                    Seq_List_ElevAL = Diameters.Arraylist_Elev(DivideConesIntoElems, Diameters, Thickness, RiserStiffRings)
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                    ' Zero is kept in the list through subdivision so that the lowest span down to
                    ' the base is split too. It is removed again near the end, so no element is
                    ' created at the base itself.
                    MecaFunctions.Arraylist_Add_Unique_Object(Seq_List, 0)
                End If

                If SeqThk = True Then
                    Seq_List_ElevAL = Thickness.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If

                If SeqCor = True Then
                    Seq_List_ElevAL = Corrosion.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If

                If SeqRings = True Then
                    Seq_List_ElevAL = RiserStiffRings.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If


                If SeqFlanges = True Then
                    Seq_List_ElevAL = StrucFlanges.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If

                If SeqPlat = True Then
                    Seq_List_ElevAL = Platforms.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If

                If SeqLad = True Then
                    Seq_List_ElevAL = Ladders.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If

                If SeqPiping = True Then
                    Seq_List_ElevAL = Piping.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If

                If SeqPressures = True Then
                    Seq_List_ElevAL = Pressures.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If

                If SeqRefrac = True Then
                    Seq_List_ElevAL = Refractory.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If

                If SeqFlare = True Then
                    If Flare.Type = "WOP" Or Flare.Type = "WOP A" Then
                        ' Flare length is divided by 12 to get feet. For example, Stack_Ht 100 and
                        ' Length 120 give a break at 90.
                        NewElev = Stack_Ht - Flare.Length / 12
                        MecaFunctions.Arraylist_Add_Unique_Object(Seq_List, NewElev)
                    End If
                End If

                If SeqGenAttachUni = True Then
                    Seq_List_ElevAL = GenAttachUni.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If

                If SeqGenAttachConc = True Then
                    Seq_List_ElevAL = GenAttachConc.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If

                'Materials

                If SeqMatl = True Then
                    Seq_List_ElevAL = RisMatls.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If

                If SeqGuy = True Then
                    ' Each guy adds its own elevation (only if positive) and, depending on the lug
                    ' type, an extra break above it and one below it.
                    For n = 0 To Guys.NumGuys - 1
                        ThisGuy = Guys.GuySets.Item(n)
                        If ThisGuy.Elev > 0 Then
                            MecaFunctions.Arraylist_Add_Unique_Object(Seq_List, ThisGuy.Elev)
                        End If
                        ThisGuyLug = ThisGuy.GuyLug
                        If ThisGuyLug.EffGuyLugType = "Double Lug" Then
                            With ThisGuyLug
                                ' set to 3" min
                                ToR = .H / 2.0 / 12.0
                                ToL = ToR
                                If ToR = 0 And .H > 0 Then ToR = 3.0 / 12.0
                                If ToL = 0 And .H > 0 Then ToL = 3.0 / 12.0
                            End With
                            MecaFunctions.Arraylist_Add_Unique_Object(Seq_List, ThisGuy.Elev + ToR)
                            MecaFunctions.Arraylist_Add_Unique_Object(Seq_List, ThisGuy.Elev - ToL)
                        ElseIf ThisGuyLug.EffGuyLugType = "Single Lug" Then
                            With ThisGuyLug
                                ' For a single lug, ToL is added above the guy elevation and ToR is
                                ' subtracted below it, the reverse of the double lug. Offsets below 0 are
                                ' dropped later by the negative filter.
                                ToL = (.D + .Rt + .Rs) / 12.0
                                ' Here ToR is the length B + Rs in feet. For example, D=2, Rt=1,
                                ' Rs=1 gives ToL = 4/12, and B=3, Rs=1 gives ToR = 4/12, so a guy
                                ' at 50 adds 50.333 and 49.667.
                                ToR = (.B + .Rs) / 12.0
                                If ToR = 0 And .H > 0 Then ToR = 3.0 / 12.0
                                If ToL = 0 And .H > 0 Then ToL = 3.0 / 12.0
                            End With
                            MecaFunctions.Arraylist_Add_Unique_Object(Seq_List, ThisGuy.Elev + ToL)
                            MecaFunctions.Arraylist_Add_Unique_Object(Seq_List, ThisGuy.Elev - ToR)
                        End If
                    Next
                End If
                If SeqJacket = True Then
                    ' Both the top and the bottom of every jacket become breaks, so the jacket gap
                    ' test below can switch on or off exactly at element boundaries.
                    For Each Jacket_Sol In Jackets
                        MecaFunctions.Arraylist_Add_Unique_Object(Seq_List, Jacket_Sol.Top_Elev)
                        MecaFunctions.Arraylist_Add_Unique_Object(Seq_List, Jacket_Sol.Bot_Elev)
                    Next
                End If

                If SeqVerStiffs = True Then
                    'Add vert stiffeners so there will be a point where the stiffener ends.
                    Seq_List_ElevAL = VerStiffs.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If

                If SeqExtLoads = True Then
                    Seq_List_ElevAL = ExtLoads.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If

                ' Supports are added whenever any exist; no Seq flag controls them.
                If RisSupports.Count > 0 Then
                    Seq_List_ElevAL = RisSupports.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If

                If SeqBreech = True And Breech.Count > 0 Then
                    Seq_List_ElevAL = Breech.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If

                ' Round nozzles use the breech flag, not a flag of their own.
                If SeqBreech = True And NozRound.Count > 0 Then
                    Seq_List_ElevAL = NozRound.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If

                Seq_List_ElevAL = Strakes.Arraylist_Elev
                MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)

                ' The damper's elevations are used only if its Top is positive. Tuned mass dampers
                ' are included one by one, and only those with a positive elevation.
                If SeqDamper = True And Damper.Top > 0 Then
                    'Same for the damper if any
                    Seq_List_ElevAL = Damper.Arraylist_Elev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_List_ElevAL)
                End If

                If SeqDamper = True Then
                    For Each tmd In TMDCol
                        If tmd.Elev > 0 Then
                            tmdsd = tmd.Arraylist_Elev
                            MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, tmdsd)
                        End If
                    Next
                End If


                If SeqLift = True Then
                    ' Each lift point is added only when it is positive and the lift flag was
                    ' passed; SequenceAll passes that flag only for the analysis set.
                    If Lift.LiftUpr > 0 Then MecaFunctions.Arraylist_Add_Unique_Object(Seq_List, Lift.LiftUpr)
                    If Lift.LiftLwr > 0 Then MecaFunctions.Arraylist_Add_Unique_Object(Seq_List, Lift.LiftLwr)
                End If

                ' The Encl_Elev break is tied to cone division, so the drawing and weight sets,
                ' which turn division off, never get it.
                If Encl_Elev > 0 And DivideConesIntoElems = True Then MecaFunctions.Arraylist_Add_Unique_Object(Seq_List, Encl_Elev)

                'Only use if override is checked.
                If Codes.Shape_Factors.Override_Riser Then
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Codes.Shape_Factors.Riser_Elev)
                End If

                If SeqMinElem Then
                    If Codes.Wind = "WOP" Or Codes.Wind = "WOP A" Then
                        ' For WOP wind codes an extra break is placed at two thirds of the stack
                        ' height. For example, Stack_Ht 90 gives 60.
                        MecaFunctions.Arraylist_Add_Unique_Object(Seq_List, 2 * Stack_Ht / 3)
                    End If
                End If

                If Baseplate.Type <> "None" Then
                    Dim Seq_Ecc_Slope As New ArrayList
                    ' Hg is divided by 12 to give a foot elevation, and it is added whenever the
                    ' baseplate type is anything other than "None".
                    Seq_Ecc_Slope.Add(Baseplate.Hg / 12) 'FtElev
                    MecaFunctions.Arraylist_Add_Unique_AL(Seq_List, Seq_Ecc_Slope)
                End If

                ' make sure sort in Descending order. 
                Seq_List.Sort(New clsCompareArrayList_Descending)
                ' The list is sorted from top to bottom, negative elevations are dropped, and any
                ' value that ElevMatch treats as equal to zero is snapped to exactly 0. Snapping
                ' it lets the later merge and zero filter treat it as the base.
                For n = Seq_List.Count - 1 To 0 Step -1
                    If Seq_List.Item(n) < 0 Then
                        Seq_List.RemoveAt(n)
                    ElseIf ElevMatch(Seq_List.Item(n), 0) Then
                        Seq_List.Item(n) = 0
                    End If
                Next

                'Points above the stack height are removed unless they match it
                For n = 0 To Seq_List.Count - 1
                    ' Because the list runs from top to bottom, any points above Stack_Ht sit at
                    ' the front. Stepping n back after a removal checks the new item at the same
                    ' index again. The bound of the For loop is fixed at its start, so this guard
                    ' stops the index from running past the shortened list.
                    If n <= Seq_List.Count - 1 And Seq_List.Count > 0 Then
                        If Seq_List.Item(n) > Stack_Ht Then
                            Seq_List.RemoveAt(n)
                            n = n - 1
                        ElseIf ElevMatch(Seq_List.Item(n), Stack_Ht) Then
                            Seq_List.Item(n) = Stack_Ht
                        End If
                    End If
                Next

                If SeqMinElem Then
                    If Seq_List.Count > 1 Then
                        n = 0
                        X_Found = False
                        Do
                            NextElev = Seq_List.Item(n)
                            NewElev = Seq_List.Item(n + 1)
                            ElevDiff = NextElev - NewElev
                            ' Any gap larger than Settings.Element_Size is split from the top down
                            ' in steps of that size. For example, with size 10, [100, 75] becomes
                            ' [100, 90, 80, 75]: the 25 gap inserts 90, the 15 gap inserts 80, and
                            ' the final 5 gap ends the loop.
                            If ElevDiff > Settings.Element_Size Then
                                LastElev = NextElev - Settings.Element_Size
                                Seq_List.Insert(n + 1, LastElev)
                                n = n + 1
                            Else
                                If n = Seq_List.Count - 2 Then
                                    X_Found = True
                                Else
                                    n = n + 1
                                End If
                            End If

                        Loop Until X_Found Or n >= Seq_List.Count - 1
                    End If
                End If
                'Combine elevations that are too close to each other
                If Seq_List.Count > 1 Then
                    n = 0
                    X_Found = False
                    Do
                        NextElev = Seq_List.Item(n)
                        If n + 1 > Seq_List.Count - 1 Then
                            NewElev = 0
                        Else
                            NewElev = Seq_List.Item(n + 1)
                        End If
                        ' Adjacent elevations that ElevMatch treats as equal are merged by
                        ' removing the lower one and keeping the upper one. The index does not
                        ' move after a removal, so the kept point is compared with its new
                        ' neighbour.
                        If ElevMatch(NextElev, NewElev) Then
                            'last item cannot be removed, exit
                            'other wise remove the next element and check again. 
                            If n + 1 > Seq_List.Count - 1 Then
                                X_Found = True
                            Else
                                Seq_List.RemoveAt(n + 1)
                            End If
                        Else
                            If n = Seq_List.Count - 2 Then
                                X_Found = True
                            Else
                                n = n + 1
                            End If
                        End If

                    Loop Until X_Found Or n >= Seq_List.Count - 1
                End If

                'Remove points at or below zero
                For n = Seq_List.Count - 1 To 0 Step -1
                    ' This drops the zero point kept for subdivision, along with anything at or
                    ' below 0.001.
                    If Seq_List.Item(n) <= 0.001 Then Seq_List.RemoveAt(n)
                Next


                TempRisElems = New Riser_Elements.clsRisElem_Collection
                ' IsStressed limits the warning to the first elevation where the corrosion value
                ' is greater than the thickness; later elevations do not show the message again.
                IsStressed = False
                For n = 0 To Seq_List.Count - 1
                    Dim ThisElev As Double
                    ThisElev = Seq_List.Item(n)
                    Dim dia1 As Double
                    ' Each element's properties are looked up at its own elevation, so a property
                    ' change between two breaks shows up only from the next break.
                    dia1 = Diameters.FindDia(ThisElev, Thickness)
                    Dim thk1 As Double
                    thk1 = Thickness.FindThk(ThisElev)
                    Dim cor1 As Double
                    cor1 = Corrosion.FindCor(ThisElev)
                    Dim ThisMatl As IxmeTo.Riser_Material.clsRisMatl
                    ThisMatl = RisMatls.Find_Matl(ThisElev)
                    Press = Pressures.Find_Press(ThisElev)
                    If cor1 > thk1 And IsStressed = False Then
                        MsgBox("Corrosion allowance, " & Unit_Elev.SendStrToForm(ThisElev, Units, True, True) & " of " & _
                               Unit_Len.SendStrToForm(thk1, Units, True, False) & "  is greater than Corroded thickness of " & _
                               Unit_Len.SendStrToForm(cor1, Units, True, False))
                        IsStressed = True
                    End If
                    ' JR_Gap starts as the shell diameter. A jacket with a positive Dist that
                    ' covers this elevation (ends included) sets it to the diameter plus twice
                    ' Dist; it does not add to the value, so when several jackets match, the last
                    ' one wins.
                    JR_Gap = dia1
                    For Each Jacket_Sol In Jackets
                        If Jacket_Sol.Dist > 0 And ThisElev <= Jacket_Sol.Top_Elev And ThisElev >= Jacket_Sol.Bot_Elev Then
                            JR_Gap = dia1 + 2 * Jacket_Sol.Dist
                        End If
                    Next

                    For Each dmyVerStiff In VerStiffs
                        ' Only stiffeners with Shape_Fac of zero widen the gap, and their depth is
                        ' added four times over twelve. A depth of 3 adds 2*3*2/12 = 1.0.
                        If dmyVerStiff.Shape_Fac = 0 Then
                            If ThisElev <= dmyVerStiff.Top_Elev And ThisElev >= dmyVerStiff.Bot_Elev Then
                                JR_Gap = JR_Gap + 2 * dmyVerStiff.Depth * 2 / 12
                            End If
                        End If
                    Next

                    If Refractory.Count > 0 Then
                        For Each Refrac In Refractory
                            With Refrac
                                If .Top_Elev > 0 Then
                                    If .Location = "Stack" Then
                                        ' Only refractory with a positive Top_Elev and Location
                                        ' "Stack" counts. Its range includes the top but not the
                                        ' bottom, unlike jackets and stiffeners. Twice the
                                        ' thickness over twelve is added.
                                        If ThisElev <= .Top_Elev And ThisElev > .Bot_Elev Then
                                            JR_Gap = JR_Gap + .Thickness * 2 / 12.0
                                        End If
                                    End If
                                End If
                            End With
                        Next
                    End If
                    'Hot_E, Cold_E, Hot_Alpha, Cold_Alpha, Hot_Allow, Cold_Allow, Hot_Temp, Cold_Temp
                    With ThisMatl
                        ' Each element gets its material's hot and cold properties, the install
                        ' temperature from Settings, the pressure and joint efficiencies found at
                        ' its elevation, and its own new wind area object.
                        TempRisElems.Add(ThisElev, dia1, thk1, cor1, .Density, .Hot_Fy, .Cold_Fy, .Hot_E, .Cold_E, .Hot_Alpha, _
                                        .Cold_Alpha, .Hot_Allow, .Cold_Allow, .Hot_Temp, .Cold_Temp, Settings.Install_Temp, Press.Pressure, Press.Circ_Joint_Eff, Press.Long_Joint_Eff, _
                                            JR_Gap, New Module_WindAreas.clsWindArea, .Spec, Diameters.Dia_Type)
                    End With
                Next

                Return TempRisElems
            Catch ex As Exception
                If GlobalState.ShowErrors = True Then
                    ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                    GlobalState.IsAutoSave = False
                Else
                    Throw ex
                End If
            End Try
            ' This is reached only when an error was logged rather than rethrown, so callers
            ' receive Nothing in that case.
            Return Nothing
        End Function

        ''' <summary>
        ''' Pressures.IsPressure is called only when the collection has entries; an empty collection
        ''' gives False.
        ''' </summary>
        Public Function IsPressure() As Boolean
            If Pressures.Count > 0 Then
                Return Pressures.IsPressure()
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Having any guy sets makes the riser count as guyed, whatever their elevations.
        ''' </summary>
        Public Function IsGuyed() As Boolean
            If Guys.NumGuys > 0 Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Decides lining from RisElems, so the result reflects the most recent analysis
        ''' sequencing.
        ''' </summary>
        Public Function IsLined() As Boolean
            Try
                Dim Lined As Boolean = True
                Dim RisElem_Ln_Len As Double = 0
                Dim dmyRisElem As Riser_Elements.clsRisElem
                Dim CG_X As Double, CG_Y As Double
                Dim RisOutput As MecaOutput.clsOutput_Collection
                Dim RisMJL As clsRisMembJointLoad_Collection
                Dim TOCcol As MecaOutput.clsTOC_Collection


                RisOutput = New MecaOutput.clsOutput_Collection

                RisMJL = New clsRisMembJointLoad_Collection
                TOCcol = New MecaOutput.clsTOC_Collection
                ' WT_COG receives RisElems together with newly created output, load and table
                ' collections; those three collections are not read afterwards.
                Refractory.WT_COG(RisOutput, CG_X, CG_Y, Units, RisElems, RisMJL, TOCcol)

                ' Lined length is the sum of RisLen over the elements whose Lined flag is set.
                For Each dmyRisElem In RisElems
                    If dmyRisElem.Lined Then
                        RisElem_Ln_Len = RisElem_Ln_Len + RisElems.RisLen(dmyRisElem)
                    End If
                Next

                ' The riser counts as lined when at least 90% of Stack_Ht is lined. For example,
                ' 95 lined of 100 gives 0.95 and True, while 85 gives False.
                If RisElem_Ln_Len / Stack_Ht >= 0.9 Then
                    Lined = True
                Else
                    Lined = False
                End If
                Return Lined
            Catch ex As Exception
                If GlobalState.ShowErrors = True Then
                    ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                    GlobalState.IsAutoSave = False
                Else
                    Throw ex
                End If
            End Try
        End Function
    End Class

End Module
End Namespace
