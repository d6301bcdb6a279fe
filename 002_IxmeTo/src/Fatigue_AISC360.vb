' Checks riser elements for vortex-shedding fatigue against fatigue criteria that are assigned by
' elevation band, and stores, lists and clones those criteria. Fatigue_Stress takes each element's
' resultant end moment from the FEA results and turns it into a stress range. It looks up the
' criterion whose band covers the element's top elevation, gives it the cycle count from the
' vortex analysis, and has Calc_Fsr return the allowable range. The ratio of the two updates the
' worst-stress records and fills one output table. The criteria collection is shared state:
' Fatigue_Stress changes the stored entries in place, and FILEIO and Generate_Output persist and
' list them.
Imports MecaLibrary
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.Meca_Loading
Imports MecaLibrary.Valretro_Results
Imports MecaLibrary.MecaInput
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaGeneral
Public Module Fatigue_AISC360

    ''' <summary>
    ''' One fatigue criterion: a category, its constants, the top elevation of the band it governs,
    ''' and the a2, w and tp values that only the C' and C'' branches of Calc_Fsr read. NumCycles
    ''' must be set before Calc_Fsr is called, since every valid branch divides by it.
    ''' </summary>
    Public Class clsFatigue_AISC36010
        ''' <summary>
        ''' Top of this criterion's band; Find_Fatigue_Criteria runs the band down to the next
        ''' entry's Elev, or to 0 for the last entry.
        ''' </summary>
        Property Elev As Double
        Property Category As String = "C"
        Property NumCycles As ULong
        Property Cf As Double         ' AISC High Cycle Fatigue Constant [ Satr^3]
        Property Fth As Double        ' AISC Threshold Stress Range for Cat [ Stress ]
        Property a2 As Double         ' length along crack (length of nonwelded root face in dir of thk of tension plate)
        Property w As Double          ' leg size of reinf or contouring fillet, in dir of thk of tension plate
        Property tp As Double         ' thk of tension loaded plate
        Property CFValue As String    ' stores previous entered 

        ''' <summary>
        ''' Sets only the category and its constants, so Elev stays 0 on a new object; the
        ''' four-argument collection Add builds entries this way.
        ''' </summary>
        Public Sub SetAll(ByVal _Category As String, ByVal _Cf As Double, ByVal _Fth As Double)
            Category = _Category
            Cf = _Cf
            Fth = _Fth
        End Sub

        Public Sub SetAll(ByVal _Elev As Double, ByVal _Category As String, ByVal _Cf As Double, ByVal _CFValue As String, ByVal _Fth As Double, ByVal _a2 As Double, _
                            ByVal _w As Double, ByVal _tp As Double)
            Elev = _Elev
            Category = _Category
            NumCycles = _NumCycles
            Cf = _Cf
            CFValue = _CFValue
            Fth = _Fth
            a2 = _a2
            w = _w
            tp = _tp
        End Sub

        ''' <summary>
        ''' Returns the allowable stress range for the current Category and NumCycles, and adds the
        ''' intermediate values to Output only when a collection is supplied; Fatigue_Stress calls
        ''' it with no Output.
        ''' </summary>
        Public Function Calc_Fsr(Optional ByVal Units As String = "ENGLISH", Optional ByVal Output As MecaOutput.clsOutput_Collection = Nothing) As Double
            Try
                Dim Fsr As Double

                Select Case Category
                    Case "A", "B", "B'", "C", "D", "E", "E'"
                        ' Worked example: Cf = 1E+09 and N = 1E+06 give 1000^0.3333 ≈ 9.998; the
                        ' exponent is just under one third. If N is 0, the Double division gives
                        ' infinity for a positive Cf, and Fsr is infinite too.
                        Fsr = (Cf / NumCycles) ^ 0.3333
                        ' The floor means Fsr never falls below Fth. With Fth = 10 the 9.998 above
                        ' becomes 10.
                        If Fsr < Fth Then Fsr = Fth
                        If Output IsNot Nothing Then
                            Output.Add("Fsr", "Design Stress Range:  (Cf/N)^0.333 >= Fth   {Eqn A-3-1}", Fsr, Units, Unit_Stress_Big)
                        End If
                    Case "C'"
                        ' Worked example: a2 = 0, w = 0 and tp = 1 make the divisor 1^0.167 = 1,
                        ' so Rpjp = 0.65. Then N = 4.4E+06 gives 0.65 × 1000^0.3333 ≈ 6.50.
                        Dim Rpjp As Double = (0.65 - 0.59 * (a2 / tp) + 0.72 * (w / tp)) / (tp ^ 0.167)
                        ' Only the upper cap of 1 is applied. This branch uses the fixed 44E+08 in
                        ' place of the Cf property and applies no Fth floor.
                        If Rpjp > 1 Then Rpjp = 1
                        Fsr = Rpjp * ((44E+08 / NumCycles) ^ 0.3333)
                        If Output IsNot Nothing Then
                            Output.Add("Rpjp", "Reduction factor {A-3.4}", Rpjp, Units, Unit_None3)
                            Output.Add("Fsr", "Rpjp * ((44*10^8) / N)^0.333",
                                       Fsr, Units, Unit_Stress_Big)
                        End If
                    Case "C''"
                        ' Worked example: w/tp = 0.5 with tp = 1 gives Rfil = 0.06 + 0.36 = 0.42.
                        ' Like the C' branch, it is capped only at 1 and has no Fth floor.
                        Dim Rfil As Double = (0.06 + 0.72 * (w / tp)) / (tp ^ 0.167)
                        If Rfil > 1 Then Rfil = 1
                        Fsr = Rfil * ((44E+08 / NumCycles) ^ 0.3333)
                        If Output IsNot Nothing Then
                            Output.Add("Rfil", "Reduction factor {A-3.5}", Rfil, Units, Unit_None3)
                            Output.Add("Fsr", "Rfil * ((44*10^8) / N)^0.333", Fsr, Units, Unit_Stress_Big)
                        End If
                    Case "F"
                        ' The smaller exponent flattens the curve. For example, Cf/N = 1E+06 gives
                        ' exp(13.816 × 0.167) ≈ 10.05.
                        Fsr = (Cf / NumCycles) ^ 0.167
                        If Fsr < Fth Then Fsr = Fth
                        If Output IsNot Nothing Then
                            Output.Add("Fsr", "Design Stress Range:  (Cf/N)^0.167 >= Fth   {Eqn A-3-2}",
                                       Fsr, Units, Unit_Stress_Big)
                        End If
                    Case Else
                        ' Any category string not listed above ends here. Fsr = 0 then makes
                        ' Fatigue_Stress divide by zero, so Unity becomes infinity, or NaN when
                        ' Srange is also 0.
                        Fsr = 0
                        If Output IsNot Nothing Then
                            Output.Add("Fsr", "Design Stress Range: " & Category & " is not a valid category",
                                       Fsr, Units, Unit_Stress_Big)
                        End If
                End Select

                Return Fsr

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Builds a new instance through the eight-argument SetAll from copies of the fields and
        ''' returns it as Object, so callers such as the collection Clone must cast the result.
        ''' </summary>
        Public Function Clone() As Object
            Dim Elev As Double = Me.Elev
            Dim Category As String = Me.Category
            Dim Cf As Double = Me.Cf
            Dim Fth As Double = Me.Fth
            Dim a2 As Double = Me.a2
            Dim w As Double = Me.w
            Dim tp As Double = Me.tp
            Dim NumCycles As Double = Me.NumCycles
            Dim Ret As New clsFatigue_AISC36010()
            Ret.SetAll(Elev, Category, Cf, Cf, Fth, a2, w, tp)
            Return Ret
        End Function

    End Class

    ''' <summary>
    ''' Ordered list of fatigue criteria for a riser stack. Lookup by elevation assumes the entries
    ''' run from the highest Elev down, because each band ends at the next entry's Elev.
    ''' </summary>
    Public Class clsFatigue_AISC36010_Collection
        Inherits CollectionBase
        Property CodeName As String
        Property CodeDesc As String
        Property UserInput As New clsUserInputCollection
        ''' <summary>
        ''' Returns Nothing when the list is empty or Index is past the end. A negative index passes
        ''' the test and reaches List, which throws.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal Index As Integer) As clsFatigue_AISC36010
            Get
                If List.Count > 0 And Index <= List.Count - 1 Then
                    Return DirectCast(List(Index), clsFatigue_AISC36010)
                End If
                Return Nothing
            End Get
        End Property

        ''' <summary>
        ''' Creates an entry through the three-argument SetAll, so its Elev stays 0; the NumCycles
        ''' argument is not passed on.
        ''' </summary>
        Public Overloads Sub Add(ByVal Category As String, ByVal NumCycles As Integer, ByVal Cf As Double, ByVal Fth As Double)
            Dim Inst As New clsFatigue_AISC36010
            With Inst
                .SetAll(Category, Cf, Fth)
            End With
            List.Add(Inst)
        End Sub

        Public Overloads Sub Add(ByVal Elev As Double, ByVal Category As String, ByVal Cf As Double, ByVal CFValue As String, ByVal Fth As Double, ByVal a2 As Double, _
                                ByVal w As Double, ByVal tp As Double)
            Dim Inst As New clsFatigue_AISC36010
            With Inst
                .SetAll(Elev, Category, Cf, CFValue, Fth, a2, w, tp)
            End With
            List.Add(Inst)
        End Sub

        ''' <summary>
        ''' Stores the caller's object by reference, so the changes Fatigue_Stress makes to Elev and
        ''' NumCycles show through the caller's variable.
        ''' </summary>
        Public Overloads Sub Add(ByVal Inst As clsFatigue_AISC36010)
            List.Add(Inst)
        End Sub
        ''' <summary>
        ''' UserInput_Setup runs before CodeName and CodeDesc have been assigned, so callers that
        ''' set them later need to call it again for the title and button key to use them.
        ''' </summary>
        Public Sub New()
            UserInput.Clear()
            UserInput_Setup("ENGLISH")
        End Sub

        ''' <summary>
        ''' Position decides the band layout, because Find_Fatigue_Criteria pairs each entry with
        ''' the one after it.
        ''' </summary>
        Public Sub InsertAt(ByVal Index As Integer, ByVal Inst As clsFatigue_AISC36010)
            List.Insert(Index, Inst)
        End Sub

        ''' <summary>
        ''' Scans adjacent pairs and returns the first entry whose band (next Elev, own Elev]
        ''' contains Elev. It returns Nothing above the first entry's Elev, at or below 0, or when
        ''' the entries are not in descending order.
        ''' </summary>
        Private Function Find_Fatigue_Criteria(ByVal Elev As Double) As clsFatigue_AISC36010
            Try
                For i = 0 To List.Count - 1
                    Dim Fat1 As clsFatigue_AISC36010 = DirectCast(List(i), clsFatigue_AISC36010)
                    Dim Elev1 As Double = Fat1.Elev
                    Dim Elev2 As Double
                    If i < List.Count - 1 Then
                        Dim Fat2 As clsFatigue_AISC36010 = DirectCast(List(i + 1), clsFatigue_AISC36010)
                        Elev2 = Fat2.Elev
                    Else
                        ' The last entry's band extends down to elevation 0.
                        Elev2 = 0
                    End If

                    ' When ElevMatch reports a boundary hit, the boundary is snapped to the query.
                    ' A hit on the top makes the <= test pass, and a hit on the bottom makes the >
                    ' test fail, which hands that point to the lower entry.
                    If ElevMatch(Elev, Elev1) = True Then
                        Elev1 = Elev
                    ElseIf ElevMatch(Elev, Elev2) = True Then
                        Elev2 = Elev
                    End If

                    ' Example with entries at 100 and 50: elevation 75 returns the first entry.
                    ' Elevation 50 matches the first entry's bottom, fails there, and then returns
                    ' the second entry, whose band is (0, 50].
                    If Elev <= Elev1 And Elev > Elev2 Then
                        Return Fat1
                    End If
                Next

                ' if we didn't find a matching fatigue criteria then we have a problem
                Return Nothing

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Builds the vortex-shedding fatigue table for one load column. It returns an empty
        ''' collection when no element carries moment. Along the way it sets each matched
        ''' criterion's NumCycles and offers each element's unity ratio to WorstRisStresses(i).
        ''' </summary>
        Public Function Fatigue_Stress(
                        ByVal FEA As clsRisFEA,
                        ByVal LoadColumn As Integer,
                        ByVal PrimaryLoads As clsLoadPrimary_Collection,
                        ByVal Units As String,
                        ByVal DynMode_Vortex As clsDynMode,
                        ByRef WorstRisStresses As clsWorstRisStress_Collection,
                        ByRef TOC As clsTOC_Collection) As clsOutput_Collection

            Dim Ret As New clsOutput_Collection
            Try

                ' added this routine to create list if one does not exist
                Dim Fatigue_Stress1 As New clsFatigue_AISC36010
                ' List(0) is the stored object, not a copy, so this moves the top criterion's Elev
                ' up to the stack height and makes the top band reach the top of the stack.
                If List.Count > 0 Then
                    Fatigue_Stress1 = DirectCast(List(0), clsFatigue_AISC36010)
                    Fatigue_Stress1.Elev = FEA.RisElems.StackHt
                Else
                    Fatigue_Stress1.Elev = FEA.RisElems.StackHt
                End If

                'check to see if there are any vortex shedding loads
                Dim MsList_My_Mz As New ArrayList
                ' Resultant bending moment at end 2 of each member, sqrt(My² + Mz²). RisElems and
                ' Members are read with the same index i, so both must be in the same order.
                For i = 0 To FEA.RisElems.Count - 1
                    Dim RiElem As clsRisElem = FEA.RisElems(i)                    ' dim us to the riser element
                    Dim memb As clsMemb = FEA.Members(i)
                    ' GetForces receives LoadColumn + 1, while PrimaryLoads below is indexed with
                    ' LoadColumn itself.
                    Dim EF As clsMembEndForce = FEA.MemberEndForces.GetForces(memb.Num, 2, LoadColumn + 1)
                    Dim Ms As Double = ((EF.My) ^ 2 + (EF.Mz) ^ 2) ^ 0.5
                    MsList_My_Mz.Add(Ms)
                Next
                ' The moments are non-negative, so a total of 0 means no element is loaded. In
                ' that case no table is built and WorstRisStresses is left unchanged.
                If Arraylist_Summation(MsList_My_Mz) = 0 Then Return Ret

                Dim Corroded As Boolean = FEA.Config.Corroded

                ' get the load num of the vortex shedding fatigue load
                Dim Load As String = PrimaryLoads(LoadColumn).Desc_Long
                Dim LoadNum As Integer = PrimaryLoads(LoadColumn).Number

                ' now check to see if there is more than 1 element, if no new one
                If List.Count = 0 Then
                    Dim Calc = New clsFatigue_AISC36010
                    With Calc
                        .Category = "C"
                        .Elev = FEA.RisElems.StackHt
                    End With
                    List.Add(Calc)
                End If

                ' now get the pass/fail on the first fatigue criteria 
                Dim FatCriteria As clsFatigue_AISC36010 = DirectCast(List(0), clsFatigue_AISC36010)

                ' now get the num of cycles from the vortex shedding analysis
                Dim NumCycles As ULong = DynMode_Vortex.NumCycles

                Dim ElevList As New ArrayList
                Dim ElBotList As New ArrayList
                Dim MicsList As New ArrayList
                Dim SrangeList As New ArrayList
                Dim FsrList As New ArrayList
                Dim UnityList As New ArrayList
                Dim PassList As New ArrayList
                Dim CfList As New ArrayList
                Dim FthList As New ArrayList
                Dim CatList As New ArrayList
                Dim a2List As New ArrayList
                Dim wList As New ArrayList
                Dim tpList As New ArrayList

                ' Every per-element list below gains exactly one item per pass, which keeps the
                ' table columns the same length and aligned by row.
                For i = 0 To FEA.RisElems.Count - 1

                    ' dim us to the riser element
                    Dim RiElem As clsRisElem = FEA.RisElems(i)
                    Dim Memb As clsMemb = FEA.Members(i)
                    Dim ElTop As Double = RiElem.Elev
                    Dim ElBot As Double = FEA.RisElems.ElBot(RiElem)

                    ' now get the endforces
                    Dim EF As clsMembEndForce = FEA.MemberEndForces.GetForces(Memb.Num, 2, LoadColumn + 1)
                    Dim Db_Ms As Double = ((EF.My) ^ 2 + (EF.Mz) ^ 2) ^ 0.5
                    ' Stress range is twice the bending stress from the section modulus of the
                    ' chosen condition (corroded or not). For example, Ms = 120000 and SecMod = 10
                    ' give 2 × 12000 / 1000 = 24.
                    Dim Srange As Double = 2 * (Db_Ms / RiElem.SecMod(Corroded)) / 1000

                    ' now get the pass/fail on the first fatigue criteria )
                    Dim Pass As String = "PASS"
                    ' SO I need to now find the first fatigue criteria instance that matches this elevation
                    Dim Calc1 As clsFatigue_AISC36010 = Find_Fatigue_Criteria(ElTop)

                    ' now get the Fth values from the fatigue value
                    ' added this statement to update values
                    Dim Fatigue As New frmFatigueAISC36010
                    ' A new form is created for every element, and the criterion is passed to it
                    ' before Fsr is computed, so any values it sets on Calc1 feed the result. The
                    ' bands must cover each element's top elevation, because Calc1 is used without
                    ' a Nothing check.
                    Fatigue.ReadDataOfFatigueAISC36010CategoryXML()
                    Fatigue.GetFatigueAISC36010CategoryDetails(Calc1)

                    ' now assign the fatigue values to the object
                    Calc1.NumCycles = NumCycles
                    ' Calc1 is a stored entry, so the NumCycles set just above stays on it after
                    ' this method returns.
                    Dim Fsr As Double = Calc1.Calc_Fsr()
                    ' Unity is the demand over the allowable; for example, Srange 24 against Fsr
                    ' 12 gives 2.
                    Dim Unity As Double = Srange / Fsr

                    ' now convert all of the values to strings for the TOC list
                    Dim a2Str As String
                    ' Zero or negative geometry is shown as N/A, so these three columns hold
                    ' strings, unlike the numeric lists.
                    If Calc1.a2 > 0 Then
                        a2Str = Unit_Len.SendStrToForm(Calc1.a2, Units, False, False)
                    Else
                        a2Str = "N/A"
                    End If

                    Dim wStr As String
                    If Calc1.w > 0 Then
                        wStr = Unit_Len.SendStrToForm(Calc1.w, Units, False, False)
                    Else
                        wStr = "N/A"
                    End If

                    Dim tpStr As String
                    If Calc1.tp > 0 Then
                        tpStr = Unit_Len.SendStrToForm(Calc1.tp, Units, False, False)
                    Else
                        tpStr = "N/A"
                    End If

                    ' dont apply the section modulus to the moment, it will be applied to the fatigue class
                    ElevList.Add(ElTop)
                    ElBotList.Add(ElBot)
                    ' The moment column reports Ms / 12000; the 120000 in the example above
                    ' appears as 10.
                    MicsList.Add(Db_Ms / 12000)
                    CfList.Add(Calc1.Cf)
                    FthList.Add(Calc1.Fth)
                    SrangeList.Add(Srange)
                    FsrList.Add(Fsr)
                    UnityList.Add(Unity)
                    CatList.Add(Calc1.Category)
                    a2List.Add(a2Str)
                    wList.Add(wStr)
                    tpList.Add(tpStr)


                    ' Candidate worst-stress record for this element, tagged with the load number,
                    ' the long description and the vortex-shedding case.
                    Dim Ws As New clsWorstRisStress
                    With Ws
                        .ElTop = ElTop
                        .ElBot = ElBot
                        .LoadNum = LoadNum
                        .LoadCase = Load
                        .ControllingCase = "Fatigue due to Vortex Shedding"
                        .Ratio = Unity
                    End With

                    ' WorstRisStresses is indexed in step with RisElems, so it must hold at least
                    ' one record per element.
                    WorstRisStresses(i).CheckWorst(Ws)
                Next

                ' make the table array
                Dim RiserTable As New clsTableData
                ' Each column takes its parallel list in the same order, so row i of every column
                ' belongs to element i.
                With RiserTable
                    .Cols.AddCol("Top El", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ElevList, "ENGLISH", Units)
                    .Cols.AddCol("Bot El", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ElBotList, "ENGLISH", Units)
                    .Cols.AddCol("Cat", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, CatList, "ENGLISH", Units)
                    .Cols.AddCol("Cf", "", Unit_Sci2, HorizontalAlignment.Right, HorizontalAlignment.Center, CfList, "ENGLISH", Units)
                    .Cols.AddCol("Fth", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, FthList, "ENGLISH", Units)
                    .Cols.AddCol("2a", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, a2List, "ENGLISH", Units)
                    .Cols.AddCol("w", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, wList, "ENGLISH", Units)
                    .Cols.AddCol("tp", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, tpList, "ENGLISH", Units)
                    .Cols.AddCol("Moment", "", Unit_Moment_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, MicsList, "ENGLISH", Units)
                    .Cols.AddCol("Srange", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, SrangeList, "ENGLISH", Units)
                    .Cols.AddCol("Fsr", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, FsrList, "ENGLISH", Units)
                    .Cols.AddCol("Unity", "", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, UnityList, "ENGLISH", Units)

                    .SetAll("Fatigue Stress Load # " & LoadNum.ToString,
                            "Vortex Shedding Fatigue Analysis for Load # " & LoadNum.ToString & " - " & Load,
                            "Fatigue Analysis per AISC 360-16",
                            4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, False)

                    .AddNote("Sr = 2 x Bending Stress")
                    .AddNote("Fsr= Design Stress Range per Section 3.3")
                    ' N is printed in scientific notation with two decimals, such as 4.40E06.
                    .AddNote("N  = Num of Cycles Calculated from Vortex Shedding Analysis = " & Format(NumCycles, "0.00E00"))
                    .AddNote("2a = Length of the nonwelded root face in dir of the thk of the tension-loaded plate")
                    .AddNote("w  = Leg size of reinf or contouring fillet, in dir of thk of tension-loaded plate.")
                    .AddNote("tp = Thickness of the tension loaded plate")
                    .AddNote("N/A= Not Applicable, the terms 2a, w and tp are only necessary if Category is C' or C''")

                End With

                ' added blank lines to separate outputs
                Ret.AddBlank()
                ' Blank rows on both sides of the table separate it from neighbouring output in
                ' Ret.
                Ret.AddTable(RiserTable)
                Ret.AddBlank()

                Return Ret


            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Rebuilds the input rows as a title row and a button row, whose key joins CodeName to
        ''' FatigueCategory. It replaces UserInput and also returns the new collection.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As clsUserInputCollection
            Dim Ret As New clsUserInputCollection
            Try

                With Ret
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc)
                    .Add("Categories", "Enter Fatigue Categories for Stack", "", Units, Unit_None3, "BUTTON",
                         "Categories", "", CodeName & "FatigueCategory")
                End With
                UserInput = Ret
                Return Ret


            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Reads or writes the criteria as keyed lines. With Extract, a write includes only entries
        ''' whose Elev lies in (BotEl, TopEl] and numbers them from 0.
        ''' </summary>
        Public Sub FILEIO(ByVal objSR As IO.StreamReader, ByVal objSW As IO.StreamWriter, ByVal ReadOrWrite As String,
                          Optional ByVal Extract As Boolean = False, Optional ByVal TopEl As Double = 0, Optional ByVal BotEl As Double = 0)

            Try

                ' A read replaces the list instead of appending to it.
                If ReadOrWrite = "READ" Then Clear()
                Dim ValretroString As String = "CODES.FATIGUE_AISC36010.NUM"
                Dim Num As Integer = List.Count

                ' the next segment of code determines whether to filter out any FatigueCategories from the database
                Dim LoadList As New ArrayList
                ' Counts the entries inside the band and records a flag for each. For example,
                ' elevations 100, 60 and 20 with TopEl 80 and BotEl 10 give flags F, T, T and Num
                ' = 2.
                If Extract Then
                    Num = 0
                    For i = 0 To List.Count - 1
                        Dim fat As clsFatigue_AISC36010 = DirectCast(List(i), clsFatigue_AISC36010)
                        With fat
                            If .Elev <= TopEl And .Elev > BotEl Then
                                LoadList.Add(True)
                            Else
                                LoadList.Add(False)
                            End If
                            If LoadList(LoadList.Count - 1) = True Then Num += 1
                        End With
                    Next
                End If

                ' The count is written first, and on a read the value that comes back sets how
                ' many entries the loop below reads.
                LineIO(objSR, objSW, ReadOrWrite, ValretroString, Num, 0)
                ' Every entry is flagged in these modes; this runs after LineIO so that a read
                ' uses the stored count.
                If ReadOrWrite = "READ" Or (ReadOrWrite = "WRITE" And Extract = False) Then
                    For i = 0 To Num - 1
                        LoadList.Add(True)
                    Next
                End If

                ' x renumbers only the entries actually written, so extracted keys run 0..Num-1
                ' without gaps.
                Dim x As Integer = -1
                ' During an extracting write, Num was the filtered count for the header; the loop
                ' must still visit every entry, so it is reset to the full count.
                If ReadOrWrite = "WRITE" And Extract Then Num = List.Count
                For i = 0 To Num - 1
                    Dim Fatigue As New clsFatigue_AISC36010
                    If ReadOrWrite = "WRITE" Then Fatigue = DirectCast(List(i), clsFatigue_AISC36010)
                    With Fatigue
                        If (Extract And .Elev <= TopEl And .Elev > BotEl) Or Extract = False Then
                            If LoadList(i) = True Then
                                x += 1
                                ValretroString = "CODES.FATIGUE_AISC36010." & StrInt(x) & "_"
                                ' Only these seven properties are persisted; NumCycles and CFValue
                                ' are neither written nor read.
                                LineIO(objSR, objSW, ReadOrWrite, ValretroString + "ELEVATION", .Elev, 0)
                                LineIO(objSR, objSW, ReadOrWrite, ValretroString + "CATEGORY", .Category, "C")
                                LineIO(objSR, objSW, ReadOrWrite, ValretroString + "CF", .Cf, 0)
                                LineIO(objSR, objSW, ReadOrWrite, ValretroString + "FTH", .Fth, 0)
                                LineIO(objSR, objSW, ReadOrWrite, ValretroString + "2A", .a2, 0)
                                LineIO(objSR, objSW, ReadOrWrite, ValretroString + "W", .w, 0)
                                LineIO(objSR, objSW, ReadOrWrite, ValretroString + "TP", .tp, 0)
                            End If
                        End If
                    End With
                    ' Each pass of a read appends one new object, in file order, which keeps the
                    ' elevation order the band lookup relies on.
                    If ReadOrWrite = "READ" Then Add(Fatigue)
                Next

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Copies each entry through its own Clone. CodeName and CodeDesc are not copied, and the
        ''' new collection's constructor rebuilds UserInput.
        ''' </summary>
        Friend Function Clone() As clsFatigue_AISC36010_Collection
            Dim Ret As New clsFatigue_AISC36010_Collection
            Dim Insp As New clsFatigue_AISC36010

            If Me.List.Count > 0 Then
                For i = 0 To Me.List.Count - 1
                    Insp = DirectCast(Me.List(i), clsFatigue_AISC36010)
                    Ret.Add(DirectCast(Insp.Clone, clsFatigue_AISC36010))
                Next
            End If

            Return Ret

        End Function

        ''' <summary>
        ''' Lists the stored criteria as one table with no titles. Unlike Fatigue_Stress, it shows
        ''' a2, w and tp as raw numbers, so zeros appear as 0 rather than N/A.
        ''' </summary>
        Friend Function Generate_Output(ByVal Units As String) As clsOutput_Collection
            Dim Ret As New clsOutput_Collection

            Dim ElevList As ArrayList = New ArrayList
            Dim CatList As ArrayList = New ArrayList
            Dim CfList As ArrayList = New ArrayList
            Dim FthList As ArrayList = New ArrayList
            Dim a2List As ArrayList = New ArrayList
            Dim wList As ArrayList = New ArrayList
            Dim tpList As ArrayList = New ArrayList
            Dim NumCyclesList As ArrayList = New ArrayList
            Dim CFValueList As ArrayList = New ArrayList

            Try

                ' One row per stored entry in list order; nothing is computed or filtered here.
                For i = 0 To Me.List.Count - 1
                    Dim Fatigue As clsFatigue_AISC36010 = DirectCast(Me.List(i), clsFatigue_AISC36010)
                    With Fatigue
                        ElevList.Add(.Elev)
                        CatList.Add(.Category)
                        CfList.Add(.Cf)
                        FthList.Add(.Fth)
                        a2List.Add(.a2)
                        wList.Add(.w)
                        tpList.Add(.tp)
                    End With
                Next

                Dim T1 As New MecaLibrary.MecaTables.clsTableData
                With T1

                    .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ElevList, "ENGLISH", Units)
                    .Cols.AddCol("Cat", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Left, CatList, "ENGLISH", Units)
                    .Cols.AddCol("Cf", "", Unit_Sci2, HorizontalAlignment.Left, HorizontalAlignment.Left, CfList, "ENGLISH", Units)
                    .Cols.AddCol("Fth", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, FthList, "ENGLISH", Units)
                    .Cols.AddCol("2a", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, a2List, "ENGLISH", Units)
                    .Cols.AddCol("w", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, wList, "ENGLISH", Units)
                    .Cols.AddCol("tp", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, tpList, "ENGLISH", Units)

                    ' Blank title strings; the numeric and boolean arguments match the
                    ' Fatigue_Stress table except the fourth flag, which is False here.
                    .SetAll("", "", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, False, True, False)

                End With

                Ret.AddTable(T1)
                Ret.AddBlank()

                Return Ret


            Catch ex As Exception
                Throw ex
            End Try

        End Function

    End Class


End Module
