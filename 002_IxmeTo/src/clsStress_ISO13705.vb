' Checks a fired-heater stack under ISO 13705 in one of two ways, allowable stress or limit state,
' chosen by the Method value. For either method the Allow_Stress routine must run first: it clears
' Allowables and rebuilds one entry per riser element. The matching Actual_Stress routine then
' reads Allowables by that same element index while walking every load combination flagged for
' stress. Each combination produces a table of per-element stresses and unity ratios, the worst
' ratio per element is carried across combinations, and the shared WorstRisStresses collection is
' updated element by element. The stiffening-ring checks and the default load combinations are
' produced separately, and Method also decides which combination family StdLoadCombinations
' builds.
Option Explicit On 'Forces Explicit Variable Declaration

Imports MecaLibrary
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary.MecaStress
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.Meca_Loading
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaGeneral

Partial Public Module Code_ISO13705

    ''' <summary>
    ''' Allowables is filled by an Allow_Stress routine and then read by position in the matching
    ''' Actual_Stress routine, so both calls must use the same FEA model and element list.
    ''' </summary>
    Public Class clsStress_ISO13705

        Public Property UserInput As New MecaLibrary.MecaInput.clsUserInputCollection
        Public Property CodeName As String
        Public Property CodeDesc As String
        Public Property Allowables As New clsAllow_ISO13705_Collection
        ''' <summary>
        ''' Defaults to the allowable-stress label; UserInput_Setup resets any value other than the
        ''' two labels back to it.
        ''' </summary>
        Public Property Method As String = API_ASD

        ''' <summary>
        ''' Builds the rows shown to the user, a title row followed by a Method drop-down offering
        ''' the two labels. It stores the collection in UserInput, so UserInput_GetFromForm can
        ''' later read the grid by the same key.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As MecaLibrary.MecaInput.clsUserInputCollection

            Dim Input As New MecaLibrary.MecaInput.clsUserInputCollection

            Try
                With Input
                    .Add("", CodeDesc, "", "ENGLISH", MecaLibrary.MecaUnits.Unit_None3, "TITLE", CodeDesc)

                    Dim Seis_Descript As String = MecaLibrary.MecaFunctions.MultiLine("Select Basis to be followed in Analysis:",
                                                                           "Allowable Stress = API Allowable-Stress Method",
                                                                           "Limit State      = ISO Limit-State Method")

                    Dim List As New ArrayList
                    List.Add(API_ASD)
                    List.Add(API_Limit)

                    ' An empty or unrecognised Method would match neither drop-down choice, so it
                    ' falls back to the allowable-stress label before the row is built.
                    If Method <> API_ASD And Method <> API_Limit Then Method = API_ASD
                    .AddDropDown("Method", "Method to be used in Analysis", Method, List, Seis_Descript)
                End With

                ' UserInput must hold this collection before UserInput_GetFromForm runs, because
                ' that routine looks values up by key in it.
                Me.UserInput = Input
                Return Input

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        Public Sub UserInput_GetFromForm(ByVal dgv As Windows.Forms.DataGridView, ByVal Units As String)

            Try
                ' Relies on UserInput from an earlier UserInput_Setup call, since the value is
                ' looked up by the Method key in that collection.
                Me.Method = Me.UserInput.GetValFromDGV("Method", Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        Public Sub FileIO(ByVal objSR As IO.StreamReader,
                          ByVal objSW As IO.StreamWriter,
                          ByVal ReadOrWrite As String)

            Try
                ' The stored key is this prefix followed by Method. One LineIO call serves both
                ' reading and writing: ReadOrWrite chooses the direction, and API_ASD is passed as
                ' the default value.
                Const ThisPrefix As String = "Codes.Stress_ISO13705."
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, ThisPrefix & "Method", Method, API_ASD)
            Catch ex As Exception
                Throw ex
            End Try

        End Sub
        ''' <summary>
        ''' Builds the limit-state allowables table. For each riser element it derives R/t, the
        ''' reduction factors Ao and Ah and the elastic buckling stress Scr, stores them in
        ''' Allowables at the element's index, and lists them for display. Su is left to
        ''' Actual_Stress_Limit because it depends on the actual stresses of each load combination.
        ''' </summary>
        Public Function Allow_Stress_Limit(ByVal FEA As clsRisFEA,
                          ByVal Units As String,
                          ByRef TOC As clsTOC_Collection) As clsOutput_Collection

            ' Collects the header added next and the table built below; the caller receives them
            ' in that order.
            Dim rVal As New clsOutput_Collection

            Try
                'SET TITLE FOR LIMIT-STATE OUTPUT TABLES

                rVal.AddHdr("ISO13705 Limit Stress",
                            "Limit-State Stress Summary per ISO1 3705  (API-560) - ISO Limit-State Method",
                            "Ref ISO 13705 (API-560) 'Fired Heaters for General Refinery Service'", "NEUTRAL",
                            Windows.Forms.HorizontalAlignment.Center, Nothing, 12, Drawing.FontStyle.Bold)

                ' Clearing keeps Allowables index-aligned with FEA.RisElems. Without it, new
                ' entries would be appended after those of an earlier run, and Actual_Stress_Limit
                ' would read the old ones by index.
                Allowables.Clear()

                'CREATE ARRAYLISTS

                Dim ListElev As New ArrayList
                ' Parallel lists with one entry per element in the same order, each becoming one
                ' table column; their lengths have to match for the table rows to line up.
                Dim ListR As New ArrayList
                Dim ListThk As New ArrayList
                Dim ListRt As New ArrayList
                Dim ListFy As New ArrayList
                Dim ListE As New ArrayList
                Dim ListAo As New ArrayList
                Dim ListAh As New ArrayList
                Dim ListScr As New ArrayList

                'LOOP THROUGH INPUT VALUES FROM FEA AND GET ALL VALUES UP FRONT
                With FEA.RisElems
                    For x = 0 To .Count - 1

                        ' Elements are read by position, and that position becomes the Allowables
                        ' index used later.
                        Dim RisElem As Riser_Elements.clsRisElem = FEA.RisElems.Item(x)

                        Dim Elev As Double
                        Dim ElevBot As Double
                        Dim D As Double
                        Dim thick As Double
                        Dim E As Double
                        Dim Fy As Double
                        Dim Le As Double

                        'GET ALL THE VALUES FROM THE RISER ELEMENT
                        Elev = RisElem.Elev
                        ' The bottom elevation comes from the element collection rather than from
                        ' the element itself, and it is the only elevation that is displayed.
                        ElevBot = FEA.RisElems.ElBot(RisElem)

                        ' For example, an OD of 5 gives D = 60 here and R = 30 below.
                        D = RisElem.OD * 12                             'CHANGE INTO INCHES BECAUSE CODE EQUATIONS ARE IN INCHES

                        thick = RisElem.Thick(FEA.Config.Corroded)      'GET SHELL THICKNESS
                        E = RisElem.E(FEA.Config.Hot)                   'MODULUS OF ELASTICITY CORRECTED FOR TEMP
                        Fy = RisElem.Fy(FEA.Config.Hot)                 'YIELD STRENGTH CORRECTED FOR TEMP
                        Le = RisElem.Leff                               'EFFECTIVE LENGTH FOR COLUMN BUCKLING

                        'GET THE RADIUS OF SHELL ELEMENT
                        Dim R As Double = D / 2                         'RADIUS

                        'COMPUTE THE ALLOWABLE VALUES
                        Dim AllowCode As New clsAllow_ISO13705
                        ' A new allowable object is made for each element and appended to
                        ' Allowables after its values are listed, so entry x always belongs to
                        ' element x.
                        With AllowCode
                            ' Slenderness ratio: R = 30 and t = 0.25 give Rt = 120. A zero
                            ' thickness makes it infinite without raising an error, because Double
                            ' division does not throw.
                            .Rt = R / thick

                            ' The branch picks the coefficient. Rt = 120 is at or below 212, so Ao
                            ' = 0.83 / sqrt(1 + 1.2) ≈ 0.560; Rt = 250 would instead use 0.7 /
                            ' sqrt(3.5) ≈ 0.374.
                            If .Rt <= 212 Then
                                .Ao = 0.83 / (1 + 0.01 * .Rt) ^ 0.5
                            Else
                                .Ao = 0.7 / (1 + 0.01 * .Rt) ^ 0.5
                            End If
                            ' The two coefficients sum to 1, so Ah equals 1 when Ao is 1 and stays
                            ' above Ao otherwise; with Ao ≈ 0.560, Ah ≈ 0.1887 + 0.454 = 0.643.
                            .Ah = 0.1887 + 0.8113 * .Ao
                            ' Result is in the units of E: E = 29,000,000, t = 0.25 and R = 30
                            ' give Scr ≈ 146,208.
                            .Scr = 0.605 * E * thick / R

                        End With

                        'ADD VALUES TO THE ARRAYLISTS
                        ListElev.Add(ElevBot + FEA.RefElevs.Elev_Adj)
                        ListR.Add(R)
                        ListThk.Add(thick)
                        ' Fy, E and Scr are divided by 1000 only in the display lists; the
                        ' allowable object keeps the full values that Actual_Stress_Limit uses.
                        ' The displayed elevation, added just above, includes the reference
                        ' adjustment.
                        ListFy.Add(Fy / 1000)
                        ListRt.Add(AllowCode.Rt)
                        ListE.Add(E / 1000)
                        ListAo.Add(AllowCode.Ao)
                        ListAh.Add(AllowCode.Ah)
                        ListScr.Add(AllowCode.Scr / 1000)

                        'ADD TO THE COLLECTION
                        Me.Allowables.Add(AllowCode)
                    Next
                End With

                'SET THE TABLE UP
                Dim Table As New clsTableData

                With Table

                    'DEFINE ALL THE COLUMNS IN THE TABLE
                    .Cols.AddCol("Bot Elev", "", Unit_Elev2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListElev, "ENGLISH", Units)
                    ' Columns appear left to right in this order. Each pairs a list with a display
                    ' unit; the values are passed as English, with the chosen Units passed
                    ' alongside.
                    .Cols.AddCol("R", "", Unit_Len, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListR, "ENGLISH", Units)
                    .Cols.AddCol("t", "", Unit_Len, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListThk, "ENGLISH", Units)
                    .Cols.AddCol("R/t", "", Unit_None2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListRt, "ENGLISH", Units)
                    .Cols.AddCol("Fy", "", Unit_Stress_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListFy, "ENGLISH", Units)
                    .Cols.AddCol("E", "", Unit_Stress_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListE, "ENGLISH", Units)
                    .Cols.AddCol("Ao", "", Unit_None3, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListAo, "ENGLISH", Units)
                    .Cols.AddCol("Ah", "", Unit_None3, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListAh, "ENGLISH", Units)
                    .Cols.AddCol("Scr", "", Unit_Stress_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListScr, "ENGLISH", Units)

                    .SetAll("", "", "", 4, 85, MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal,
                            True, False, False, True, False, Windows.Forms.HorizontalAlignment.Center, False)
                    .AddNote("R     = Mean Radius of Cylindrical Shell       t     = Corroded Thickness of Stack Shell")
                    .AddNote("Fyld  = Yield Stress                           Scr   = Crit Elas Buckling: .605*E*t/r")
                    .AddNote("Ao    = Eqn H.7 & H.8                          Ah    = Eqn H.9")
                    ' The notes are text only and do not feed any computed value.
                    .AddNote("Su    = Eqn H.4 or H.5 - Due to dependence on stress, Su is calculated in Act Stress tables")

                End With

                ' The table follows the header in the returned collection, and a blank line closes
                ' the section.
                rVal.AddTable(Table)
                rVal.AddBlank()
                Return rVal

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        ''' <summary>
        ''' Runs the limit-state check for every load combination flagged for stress. For each such
        ''' combination it computes every element's forces, stresses, reduction factor A, buckling
        ''' stress Su and unity ratio, and emits one table. It also feeds each element's result into
        ''' WorstRisStresses and into a running worst-per-element list, and adds a pressure-stress
        ''' section where the pressure factor applies. Allow_Stress_Limit must have filled
        ''' Allowables first, because allowables are read here by element index.
        ''' </summary>
        Public Function Actual_Stress_Limit(ByVal FEA As clsRisFEA,
                                      ByVal PrimaryLoads As clsLoadPrimary_Collection,
                                      ByVal ComboLoads As clsLoadCombo_Collection,
                                      ByVal WindPress As ArrayList,
                                      ByVal RefElevs As MecaLibrary.Meca_RefElevs.clsRefElevs,
                                      ByVal Units As String,
                                      ByRef WorstRisStresses As Module_WorstRisStress.clsWorstRisStress_Collection,
                                      ByRef TOC As clsTOC_Collection,
                                      ByVal LiftAnal As Boolean) As clsOutput_Collection

            ' rVal gathers the per-combination tables and FacStress gathers the pressure sections;
            ' both are merged into rVal2 at the end in a fixed order.
            Dim rVal As New clsOutput_Collection
            Dim FacStress As New clsOutput_Collection

            Try
                ' LoadFac is a Single taken from each combination's SF; it divides Su below, so a
                ' larger SF lowers the allowable.
                Dim LoadFac As Single
                Dim TOC_Entry As String = ""
                Dim Title_Line1 As String = ""
                Dim OverAllResult As String = "PASS"

                Dim VerticalText As New Windows.Forms.RichTextBox
                Dim ActStress_Worst As New clsActual_ISO13705_Collection
                ' One blank slot per element gives SetItem(y) a target. Blanks carry zero ratios,
                ' so the first real result with a positive ratio replaces each of them.
                ActStress_Worst.CreateBlanks(FEA.RisElems.Count)
                Dim Hot As Boolean = FEA.Config.Corroded

                For x = 0 To ComboLoads.Count - 1

                    Dim LoadCombo As clsLoadCombo = ComboLoads(x)

                    ' Combinations without the Stress flag are skipped but still use up an index
                    ' x, so load numbers keep their positions.
                    If LoadCombo.Stress Then

                        LoadFac = LoadCombo.SF

                        'CREATE COLLECTION TO HOLD RESULTS
                        Dim ActStress As New clsActual_ISO13705_Collection
                        ' Load numbers continue after the primary loads: with 3 primary loads, x =
                        ' 0 becomes load 4 and x = 2 becomes load 6. The string form is the key
                        ' passed to GetForces, and Val turns it back into LoadNum.
                        Dim CounterNum As Integer = PrimaryLoads.Count + x
                        Dim Load_Num As String = MecaGeneral.StrInt(CounterNum + 1)

                        'LOOP THROUGH EACH MEMBER TO GET MAX STRESSES IN EACH ELEM
                        With FEA.RisElems
                            For y = 0 To .Count - 1

                                Dim RisElem As Riser_Elements.clsRisElem = FEA.RisElems.Item(y)
                                ' Both elevations already include the reference adjustment, and
                                ' the summary record below uses them as they are.
                                Dim ElevTop As Double = RisElem.Elev + RefElevs.Elev_Adj
                                Dim ElevBot As Double = FEA.RisElems.ElBot(RisElem) + RefElevs.Elev_Adj
                                ' Yield at the state chosen by FEA.Config.Hot; it decides which Su
                                ' formula applies below.
                                Dim fy As Double = RisElem.Fy(FEA.Config.Hot)


                                'GET THE END FORCES FOR THE ELEMENT OF INTEREST
                                Dim Memb As clsMemb = FEA.Members.Item(y)
                                ' The member is taken at the same position as the riser element,
                                ' so FEA.Members and FEA.RisElems must share one order. A new
                                ' result object is created for each element in each combination;
                                ' ActStress keeps it, and the worst-case list keeps only clones.
                                Dim stress As New clsActual_ISO13705
                                Dim forc As New clsMembEndForce
                                If LiftAnal Then
                                    forc = FEA.MemberEndForces.GetForces(Memb.Num, 2, Load_Num, 0)
                                Else
                                    forc = FEA.MemberEndForces.GetForces(Memb.Num, 1, Load_Num, 0)
                                End If

                                'HARDCODE AS PASS AND LET IT FAIL WITHIN THE CALCULATIONS
                                Dim LineRes As String = "PASS"

                                'SET THE ELEVATION FOR THE RISER ELEMENT
                                With stress
                                    ' In a lift run ElBot holds the element's top elevation, which
                                    ' is why the lift table labels this column El instead of Bot
                                    ' El.
                                    If LiftAnal Then
                                        .ElBot = ElevTop + FEA.RisElems.Elev_Adj
                                    Else
                                        .ElBot = ElevBot + FEA.RisElems.Elev_Adj
                                    End If

                                    ' LoadIndex records the combination's position in ComboLoads,
                                    ' counting skipped combinations.
                                    .LoadIndex = x

                                    'END FORCES
                                    .Shear = (forc.Fy ^ 2 + forc.Fz ^ 2) ^ 0.5
                                    ' Moment is the resultant of the two bending components, so
                                    ' its direction is lost and it is never negative.
                                    .Moment = (forc.My ^ 2 + forc.Mz ^ 2) ^ 0.5 / 12 '<---convert Kip-in to Kip-ft
                                    ' Vertical is stored as the negated axial force, so fa below
                                    ' works out to Fx / Ax with Fx's own sign.
                                    .Vertical = -forc.Fx

                                    'fa fb
                                    Dim Ax As Double = Memb.Ax
                                    ' Ax and S come from the member paired with this element by
                                    ' position.
                                    Dim S As Double = Memb.S
                                    .fa = -.Vertical / Ax
                                    ' Multiplying by 12 undoes the division above, so fb is the
                                    ' moment resultant divided by S: a resultant of 600 and S =
                                    ' 100 give fb = 6.
                                    .fb = .Moment * 12 / S

                                    'ASSIGN A REDUCTION FACTOR BASED UPON BUCKLING PARAMETERS - CASE1 - BENDING AND HOOP
                                    Dim AllowCode As clsAllow_ISO13705 = Allowables.Item(y)
                                    ' Allowables entry y must exist; if Allow_Stress_Limit did not
                                    ' run on the same element list, Item returns Nothing and this
                                    ' line throws. A is Ao and Ah weighted by the axial and
                                    ' bending stresses: Ao 0.560, Ah 0.643, fa 2,000 and fb 6,000
                                    ' give (1,120 + 3,858) / 8,000 ≈ 0.622. When fa + fb is zero,
                                    ' the Double division gives NaN or an infinity instead of an
                                    ' exception.
                                    .A = (AllowCode.Ao * .fa + AllowCode.Ah * .fb) / (.fa + .fb)

                                    ' The branch compares Scr against half the yield. With Scr ≈
                                    ' 146,208 and fy = 36,000, the second formula applies: Su =
                                    ' 36,000 × (1 − 0.4123 × (36,000 / (0.622 × 146,208))^0.6) ≈
                                    ' 27,490. An Scr below 18,000 would give 0.75 × A × Scr
                                    ' instead.
                                    If AllowCode.Scr < fy / 2 Then
                                        .Su = 3 * .A * AllowCode.Scr / 4
                                    Else
                                        .Su = fy * (1 - 0.4123 * (fy / (.A * AllowCode.Scr)) ^ 0.6)
                                    End If
                                    ' The combination's SF reduces the buckling stress: SF 1.0
                                    ' leaves 27,490, and SF 1.5 gives about 18,330.
                                    .Allow = .Su / LoadFac

                                    ' The absolute value makes tension and compression count
                                    ' alike; fa + fb = 8,000 against 27,490 gives Case1 ≈ 0.291.
                                    .Case1 = Math.Abs(.fa + .fb) / .Allow

                                    'CHECK THE ALLOWABLE: ACTUAL RATIO VS 1
                                    .LoadNum = Val(Load_Num)
                                End With

                                'CHECK TO SEE IF THIS IS THE WORST RATIO AND SAVE IF IT IS
                                Dim Controlling As String = stress.Controlling_Case()
                                ' The description comes from Controlling_Case, and WorstRatio is
                                ' then called with it, so the ratio and the description come from
                                ' the same comparison of Case1 and Case2.
                                Dim StressRatio As Double = stress.WorstRatio(Controlling)
                                ' A ratio over 1 fails, and OverAllResult records that some
                                ' element in some combination failed.
                                If StressRatio > 1 Then
                                    LineRes = "FAIL"
                                    OverAllResult = "FAIL"
                                Else
                                    LineRes = "PASS"
                                End If

                                'CHECK IF THIS MEMBER STRESS IS A WORST STRESS FOR THIS RING
                                ActStress_Worst.SetItem(Find_Worst_Act_Stress(ActStress_Worst.Item(y), stress), y)

                                'THIS CALCULATES THE WORST STRESS FOR THE RISER ELEMENT AND ADDS IT TO WORST_RISER STRESS
                                ActStress.Add(stress)
                                ' ActStress, appended just above, keeps results in element order,
                                ' which List_fa and List_fb rely on for the pressure check. Each
                                ' element also gets a summary record holding both elevations, the
                                ' load number and the ratio, which is handed to CheckWorst on that
                                ' element's entry, so WorstRisStresses must hold at least one
                                ' entry per element.
                                Dim Ris_Stress As New Module_WorstRisStress.clsWorstRisStress
                                With Ris_Stress
                                    .ElTop = ElevTop
                                    .ElBot = ElevBot
                                    .LoadNum = CInt(Load_Num)
                                    .LoadCase = LoadCombo.Desc_Long

                                    ' ControllingCase is set only when the ratio equals Case1;
                                    ' otherwise the record keeps whatever default it had.
                                    Select Case StressRatio
                                        Case stress.Case1
                                            .ControllingCase = stress.Desc_Case1
                                    End Select

                                    .Ratio = StressRatio
                                End With
                                WorstRisStresses.Item(y).CheckWorst(Ris_Stress)
                            Next
                        End With

                        Dim Extra_TableHeader As String = ""
                        Dim Extra_TableHeaderLine1 As String = ""
                        Dim Extra_TableHeaderLine2 As String = ""

                        'SET TABLE HEADERS
                        If LiftAnal Then
                            ' Lift headers carry the riser angle, and non-lift headers carry only
                            ' the load number; both second lines repeat the combination's
                            ' description and SF.
                            Extra_TableHeader = "    Stack Lifting Stress, Lift Angle = " & FEA.Config.RiserAngle.ToString & " Deg"
                            Extra_TableHeaderLine1 = "Stack Lifting Stress per ISO 13705 (Limit-State), Load # " & Load_Num & ", Lift Angle = " & FEA.Config.RiserAngle.ToString & " Deg"
                            Extra_TableHeaderLine2 = "Load Combination #" & Load_Num & " " & LoadCombo.Desc_Long & " (" & LoadCombo.Config.Description(False, False) & "), FS = " & LoadCombo.SF.ToString
                        Else
                            Extra_TableHeader = "    Stack Compressive Stress, Load # " + Load_Num
                            Extra_TableHeaderLine1 = "Stack Compressive Stress per ISO 13705 (Limit-State), Load # " & Load_Num
                            Extra_TableHeaderLine2 = "Load Combination #" & Load_Num & " " & LoadCombo.Desc_Long & " (" & LoadCombo.Config.Description(False, False) & "), FS = " & LoadCombo.SF.ToString
                        End If

                        'OUTPUT THE ENTIRE COLLECTION OF RISER ELEM STRESSES ONTO A TABLE
                        rVal.Add(Actual_Stress_Table_Limit(Extra_TableHeader, Extra_TableHeaderLine1, Extra_TableHeaderLine2, ActStress, Units, TOC, LiftAnal, False))

                        'PERFORM THE RISER PRESSURE CODE IF USER HAS SELECTED A PRESSURE LOAD GREATER THAN ZERO
                        Dim FactorPress As Double = LoadCombo.Load_Factors.Get_Factor("Pressure")
                        ' Pressure stresses are checked only when the combination's pressure
                        ' factor is nonzero, the model has pressure and the run is not a lift. The
                        ' per-element fa and fb lists are passed in by position, so their order
                        ' must match the elements.
                        If FactorPress <> 0 And FEA.IsPressure And LiftAnal = False Then

                            Dim AxialStress As ArrayList = ActStress.List_fa
                            Dim BendingStress As ArrayList = ActStress.List_fb

                            Dim Riser_Press As New Riser_Pressure.clsPressure_Collection
                            ' Pressure sections are collected separately so they can be placed
                            ' after all the combination tables.
                            FacStress.Add(Riser_Press.PressureStress(FEA, LoadCombo, AxialStress, BendingStress, WorstRisStresses, Units, TOC))

                        End If

                    End If

                Next

                ' Titles for the summary built from ActStress_Worst, which holds each element's
                ' highest ratio over all stress combinations.
                Dim TOC_Entry_Worst As String = "Stack Compressive Stress, Worst Case"
                Dim Title_Line1_Worst As String = "Stack Compressive Stress per ISO 13705 (Limit-State), Worst Case"
                Dim Title_Line2_Worst As String = "Highest Unity ratios for each member and the load case that produces it."

                Dim rVal2 As New clsOutput_Collection
                ' Non-lift output runs in this order: worst-case summary, then the per-combination
                ' tables, then the pressure sections. A lift run returns only the per-combination
                ' tables, and FacStress is empty in that case anyway, because the pressure step is
                ' skipped for lifts.
                If LiftAnal = False Then ' No need for Worst Case Summary if calculating for lifting. Actual Stress Summary ONLY
                    rVal2.Add(Actual_Stress_Table_Limit(TOC_Entry_Worst, Title_Line1_Worst, Title_Line2_Worst, ActStress_Worst, Units, TOC, LiftAnal, True))
                    rVal2.Add(rVal)
                    rVal2.Add(FacStress)

                Else
                    rVal2.Add(rVal)
                End If

                Return rVal2

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Turns a list of results into one table. Forces and stresses are divided by 1000 for
        ''' display, while A and Case1 are shown as they are, and the notes spell out the formulas
        ''' used in Actual_Stress_Limit. The same routine serves both the per-combination tables and
        ''' the worst-case summary, which adds a Load Case column because its rows come from
        ''' different combinations.
        ''' </summary>
        Public Function Actual_Stress_Table_Limit(ByVal TOC_Entry As String,
                                                    ByVal Title_Line1 As String,
                                                    ByVal Title_Line2 As String,
                                                    ByVal ActStress As clsActual_ISO13705_Collection,
                                                    ByVal Units As String,
                                                    ByRef TOC As clsTOC_Collection,
                                      ByVal LiftAnal As Boolean,
                                      ByVal WorstSummary As Boolean) As clsOutput_Collection

            'ARRAY FOR HOLDING VALUES
            Dim ListElev As New ArrayList
            ' One list per column, filled in the order of ActStress, so row x of the table is
            ' element x.
            Dim ListMoment As New ArrayList
            Dim ListVert As New ArrayList
            Dim ListShear As New ArrayList
            Dim ListFa As New ArrayList
            Dim ListFb As New ArrayList
            Dim ListF_Tot As New ArrayList
            Dim ListAllow As New ArrayList
            Dim ListCase1 As New ArrayList
            Dim ListCase2 As New ArrayList
            Dim ListLiftAngle As New ArrayList
            Dim ListLoadCaseUsed As New ArrayList
            Dim LoadNums As New ArrayList
            Dim ListA As New ArrayList
            Dim ListSu As New ArrayList

            Try
                'LOOP THROUGH EACH ELEMENT TO GET OUTPUT SET UP IN TABLE
                With ActStress
                    For x = 0 To .Count - 1

                        Dim Stress As clsActual_ISO13705 = .Item(x)

                        With Stress
                            ListElev.Add(.ElBot)
                            ListShear.Add(.Shear / 1000)
                            ListMoment.Add(.Moment / 1000)
                            ListVert.Add(.Vertical / 1000)
                            ListFa.Add(.fa / 1000)
                            ListFb.Add(.fb / 1000)
                            ListF_Tot.Add((.fa + .fb) / 1000)
                            ListA.Add(.A)
                            ListSu.Add(.Su / 1000)
                            ListAllow.Add(.Allow / 1000)
                            ListCase1.Add(.Case1)
                            ' Load numbers are gathered only for the summary, matching the
                            ' condition under which the Load Case column is added below.
                            If WorstSummary Then LoadNums.Add(.LoadNum)
                        End With
                    Next
                End With

                Dim Table As New clsTableData

                With Table
                    'DEFINE ALL THE COLUMNS IN THE TABLE
                    If LiftAnal Then 'Change Column name
                        ' Lift results hold top elevations in ElBot, hence the plain El heading.
                        .Cols.AddCol("El", "", Unit_Elev2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListElev, "ENGLISH", Units)
                    Else
                        .Cols.AddCol("Bot El", "", Unit_Elev2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListElev, "ENGLISH", Units)
                    End If

                    .Cols.AddCol("Shear", "", Unit_Force_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListShear, "ENGLISH", Units)
                    .Cols.AddCol("Moment", "", Unit_Moment_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListMoment, "ENGLISH", Units)
                    .Cols.AddCol("Vert", "", Unit_Force_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListVert, "ENGLISH", Units)
                    .Cols.AddCol("fo", "", Unit_Stress_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListFa, "ENGLISH", Units)
                    .Cols.AddCol("fh", "", Unit_Stress_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListFb, "ENGLISH", Units)
                    .Cols.AddCol("A", "", Unit_None3, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListA, "ENGLISH", Units)
                    .Cols.AddCol("Su", "", Unit_Stress_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListSu, "ENGLISH", Units)
                    .Cols.AddCol("Allow", "Comp", Unit_Stress_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListAllow, "ENGLISH", Units)
                    .Cols.AddCol("Case1", "", Unit_Unity, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListCase1, "ENGLISH", Units)
                    ' Only the summary needs this column; per-combination tables share a single
                    ' load, which already appears in their titles.
                    If WorstSummary Then .Cols.AddCol("Load", "Case", Unit_Integer, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, LoadNums, "ENGLISH", Units)

                    .SetAll(TOC_Entry, Title_Line1, Title_Line2, 4, 85, MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal,
                            True, False, True, True, False, Windows.Forms.HorizontalAlignment.Center, False)
                    ' The notes describe the formulas of Actual_Stress_Limit as text only; editing
                    ' them changes no computed value.
                    .AddNote("fo     = Axial Stress                    | fh    = Bending Stress")
                    .AddNote("ftot   = Combined Axial & Bend: fo + fh  | Case1 = Unity Ratio: (fo+fh)/(Su/FS)")
                    .AddNote("A      = Reduction Factor per:  (Ao*fo + Ah*fh) / (fo + fh) {Eqn H.6}")
                    .AddNote("Su     = Design Buckling Stress:  3*A*Scr / 4                    [A*Scr < Fy/2]")
                    .AddNote("Su     = {Eqn H.4 & H.5}          Fy*[1-0.4123*(Fy/A*Scr)^0.6]   [A*Scr >= Fy/2]")
                    .AddNote("Allow  = Effective Allowable Compressive Stress:  Su / FS")


                End With

                Dim rVal3 As New clsOutput_Collection
                rVal3.AddTable(Table)
                rVal3.AddBlank()
                Return rVal3


            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Builds the allowable-stress table. For each riser element it computes EqnH1 and EqnH2
        ''' from yield, modulus, thickness and diameter, stores them in Allowables at the element's
        ''' index, and shows the lower value as the allowable compressive stress. Actual_Stress_ASD
        ''' reads these entries by element index, so this routine must run first for the same model.
        ''' </summary>
        Public Function Allow_Stress_ASD(ByVal FEA As clsRisFEA,
                  ByVal Units As String,
                  ByRef TOC As clsTOC_Collection) As clsOutput_Collection


            Dim rVal As New clsOutput_Collection

            Try

                'SET TITLE FOR ASD OUTPUT TABLES

                rVal.AddHdr("ISO13705 Allowable Stress",
                            "Allowable Stress Summary per ISO1 3705  (API-560) - API Allowable-Stress Method",
                            "Ref ISO 13705 (API-560) 'Fired Heaters for General Refinery Service'", "NEUTRAL",
                            Windows.Forms.HorizontalAlignment.Center, Nothing, 12, Drawing.FontStyle.Bold)

                ' Rebuilt from scratch so that entry y matches element y; without this, new
                ' entries would follow those of an earlier run.
                Allowables.Clear()

                'CREATE ARRAYLISTS
                Dim ListElev As New ArrayList
                ' Parallel display lists, one entry per element in element order.
                Dim ListD As New ArrayList
                Dim ListThk As New ArrayList
                Dim ListFy As New ArrayList
                Dim ListH1 As New ArrayList
                Dim ListH2 As New ArrayList
                Dim ListMin As New ArrayList

                'LOOP THROUGH INPUT VALUES FROM FEA AND GET ALL VALUES UP FRONT

                With FEA.RisElems
                    For x = 0 To .Count - 1

                        Dim RisElem As Riser_Elements.clsRisElem = FEA.RisElems.Item(x)

                        Dim Elev As Double
                        Dim ElevBot As Double
                        Dim D As Double
                        Dim thick As Double
                        Dim E As Double
                        Dim Fy As Double
                        Dim Le As Double

                        'GET ALL THE VALUES FROM THE RISER ELEMENT
                        Elev = RisElem.Elev
                        ElevBot = FEA.RisElems.ElBot(RisElem)

                        ' For example, an OD of 5 gives D = 60, the value EqnH2 uses.
                        D = RisElem.OD * 12                             'CHANGE INTO INCHES BECAUSE CODE EQUATIONS ARE IN INCHES

                        thick = RisElem.Thick(FEA.Config.Corroded)      'GET SHELL THICKNESS
                        E = RisElem.E(FEA.Config.Hot)                   'MODULUS OF ELASTICITY CORRECTED FOR TEMP
                        Fy = RisElem.Fy(FEA.Config.Hot)                 'YIELD STRENGTH CORRECTED FOR TEMP
                        Le = RisElem.Leff                               'EFFECTIVE LENGTH FOR COLUMN BUCKLING

                        'SET VALUES AND COMPUTE ALLOWABLES
                        Dim AllowCode As New clsAllow_ISO13705
                        With AllowCode
                            ' Half the yield stress: Fy = 36,000 gives 18,000.
                            .EqnH1 = 0.5 * Fy
                            ' With E = 29,000,000, Fy = 36,000, t = 0.25 and D = 60, 0.004 × E /
                            ' Fy ≈ 3.222, so EqnH2 = 4,060,000 / (60 × 4.222) ≈ 16,026, which
                            ' governs over EqnH1. A zero Fy makes the denominator infinite and
                            ' EqnH2 zero, with no error raised.
                            .EqnH2 = 0.56 * E * thick / (D * (1 + 0.004 * E / Fy))
                        End With

                        'ADD VALUES TO THE ARRAYLISTS
                        ListElev.Add(ElevBot)
                        ListD.Add(D)
                        ListThk.Add(thick)
                        ListFy.Add(Fy / 1000)
                        ListH1.Add(AllowCode.EqnH1 / 1000)
                        ListH2.Add(AllowCode.EqnH2 / 1000)
                        ' Unlike the limit-state table, the elevation listed just above carries no
                        ' reference adjustment. ASD returns the lower equation value, and like the
                        ' other stress columns it is divided by 1000 only for display.
                        ListMin.Add(AllowCode.ASD / 1000)

                        'ADD TO THE COLLECTION
                        Me.Allowables.Add(AllowCode)
                    Next
                End With

                'SET THE TABLE UP
                Dim Table As New clsTableData

                With Table
                    'DEFINE ALL THE COLUMNS IN THE TABLE
                    .Cols.AddCol("Elev", "", Unit_Elev2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListElev, "ENGLISH", Units)
                    .Cols.AddCol("D", "", Unit_Len, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListD, "ENGLISH", Units)
                    .Cols.AddCol("t", "", Unit_Len, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListThk, "ENGLISH", Units)
                    .Cols.AddCol("Fy", "", Unit_Stress_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListFy, "ENGLISH", Units)
                    .Cols.AddCol("Eqn", "H.1", Unit_Stress_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListH1, "ENGLISH", Units)
                    .Cols.AddCol("Eqn", "H.2", Unit_Stress_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListH2, "ENGLISH", Units)
                    .Cols.AddCol("Allow", "Comp", Unit_Stress_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListMin, "ENGLISH", Units)
                    .SetAll("", "", "", 4, 85, MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal,
                            True, False, False, True, False, Windows.Forms.HorizontalAlignment.Center, False)
                    .AddNote("D     = Mean Diameter (Corroded)      t     = Corroded Thickness of Stack Shell")
                    .AddNote("he    = Effective Ht for Buckling     Fy    = Yield stress of Stack")
                    .AddNote("EqnH1 = 0.5 * Fy                      EqnH2 = 0.56*E*t / [D*(1+0.004*E/Fy)]")
                    .AddNote("Allow = Allowable Compressive stress  Min(EqnH1, EqnH2)")

                End With

                rVal.AddTable(Table)
                rVal.AddBlank()
                Return rVal

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        ''' <summary>
        ''' Runs the allowable-stress check for every combination flagged for stress, following the
        ''' same steps as Actual_Stress_Limit. Here, though, each element's allowable is the stored
        ''' minimum of EqnH1 and EqnH2, with no reduction factor and no SF applied. Per-combination
        ''' tables, worst-per-element tracking, WorstRisStresses updates and the optional pressure
        ''' sections are produced the same way and returned in the same order.
        ''' </summary>
        Public Function Actual_Stress_ASD(ByVal FEA As clsRisFEA,
                                      ByVal PrimaryLoads As clsLoadPrimary_Collection,
                                      ByVal ComboLoads As clsLoadCombo_Collection,
                                      ByVal WindPress As ArrayList,
                                      ByVal RefElevs As MecaLibrary.Meca_RefElevs.clsRefElevs,
                                      ByVal Units As String,
                                      ByRef WorstRisStresses As Module_WorstRisStress.clsWorstRisStress_Collection,
                                      ByRef TOC As clsTOC_Collection,
                                      ByVal LiftAnal As Boolean) As clsOutput_Collection

            Dim rVal As New clsOutput_Collection
            Dim FacStress As New clsOutput_Collection

            Try
                Dim LoadFac As Single
                Dim TOC_Entry As String = ""
                Dim Title_Line1 As String = ""
                Dim OverAllResult As String = "PASS"

                Dim VerticalText As New Windows.Forms.RichTextBox
                Dim ActStress_Worst As New clsActual_ISO13705_Collection
                ActStress_Worst.CreateBlanks(FEA.RisElems.Count)
                Dim Hot As Boolean = FEA.Config.Corroded

                For x = 0 To ComboLoads.Count - 1

                    Dim LoadCombo As clsLoadCombo = ComboLoads(x)

                    If LoadCombo.Stress Then

                        ' The ratio below divides by the stored allowable directly, so the
                        ' combination's SF appears only in the table header text.
                        LoadFac = 1

                        'CREATE COLLECTION TO HOLD RESULTS
                        Dim ActStress As New clsActual_ISO13705_Collection
                        ' Load number = primary load count + combination index + 1, the same
                        ' numbering the limit-state routine uses.
                        Dim CounterNum As Integer = PrimaryLoads.Count + x
                        Dim Load_Num As String = MecaGeneral.StrInt(CounterNum + 1)

                        'LOOP THROUGH EACH MEMBER TO GET MAX STRESSES IN EACH ELEM
                        With FEA.RisElems
                            For y = 0 To .Count - 1

                                Dim RisElem As Riser_Elements.clsRisElem = FEA.RisElems.Item(y)
                                Dim ElevTop As Double = RisElem.Elev + RefElevs.Elev_Adj
                                ' Elevations include the reference adjustment and go into the
                                ' summary record as they are.
                                Dim ElevBot As Double = FEA.RisElems.ElBot(RisElem) + RefElevs.Elev_Adj

                                'GET THE END FORCES FOR THE ELEMENT OF INTEREST
                                Dim Memb As clsMemb = FEA.Members.Item(y)
                                ' A new result object is created for each element in each
                                ' combination, paired with the member at the same position.
                                Dim stress As New clsActual_ISO13705
                                Dim forc As New clsMembEndForce
                                If LiftAnal Then
                                    forc = FEA.MemberEndForces.GetForces(Memb.Num, 1, Load_Num, 0)
                                Else
                                    forc = FEA.MemberEndForces.GetForces(Memb.Num, 2, Load_Num, 0)
                                End If

                                'HARDCODE AS PASS AND LET IT FAIL WITHIN THE CALCULATIONS
                                Dim LineRes As String = "PASS"

                                'SET THE ELEVATION FOR THE RISER ELEMENT
                                With stress
                                    If LiftAnal Then
                                        .ElBot = ElevTop + FEA.RisElems.Elev_Adj
                                    Else
                                        .ElBot = ElevBot + FEA.RisElems.Elev_Adj
                                    End If

                                    .LoadIndex = x

                                    'END FORCES
                                    .Shear = (forc.Fy ^ 2 + forc.Fz ^ 2) ^ 0.5
                                    .Moment = (forc.My ^ 2 + forc.Mz ^ 2) ^ 0.5 / 12 '<---convert Kip-in to Kip-ft
                                    ' Vertical keeps Fx's sign here, so fa below is −Fx / Ax.
                                    .Vertical = forc.Fx

                                    'fa fb
                                    Dim Ax As Double = Memb.Ax
                                    Dim S As Double = Memb.S
                                    .fa = -.Vertical / Ax
                                    ' fb undoes the division by 12 above: a moment resultant of
                                    ' 600 and S = 100 give fb = 6.
                                    .fb = .Moment * 12 / S

                                    Dim allow As clsAllow_ISO13705 = Allowables.Item(y)

                                    ' The allowable is the element's lower equation value, stored
                                    ' on the result so that both the table and Clone carry it.
                                    .Allow = allow.ASD

                                    ' For example, fa + fb = 8,000 against an allowable of 16,026
                                    ' gives Case1 ≈ 0.499.
                                    .Case1 = Math.Abs(stress.fa + stress.fb) / allow.ASD 'This compares the combined stress to the ALLOWABLE Stress (Using Large ALLOWABLE Stress, NOT Effective).


                                    'CHECK THE ALLOWABLE: ACTUAL RATIO VS 1
                                    .LoadNum = Val(Load_Num)
                                End With


                                'CHECK TO SEE IF THIS IS THE WORST RATIO AND SAVE IF IT IS
                                Dim Controlling As String = stress.Controlling_Case()
                                ' The same description-then-ratio sequence as the limit-state
                                ' routine; a ratio strictly above 1 marks the element as failing.
                                Dim StressRatio As Double = stress.WorstRatio(Controlling)
                                If StressRatio > 1 Then
                                    LineRes = "FAIL"
                                    OverAllResult = "FAIL"
                                Else
                                    LineRes = "PASS"
                                End If

                                'CHECK IF THIS MEMBER STRESS IS A WORST STRESS FOR THIS RING
                                ActStress_Worst.SetItem(Find_Worst_Act_Stress(ActStress_Worst.Item(y), stress), y)

                                'THIS CALCULATES THE WORST STRESS FOR THE RISER ELEMENT AND ADDS IT TO WORST_RISER STRESS
                                ActStress.Add(stress)
                                ' The summary record is handed to the element's WorstRisStresses
                                ' entry, which must exist for every element index.
                                Dim Ris_Stress As New Module_WorstRisStress.clsWorstRisStress
                                With Ris_Stress
                                    .ElTop = ElevTop
                                    .ElBot = ElevBot
                                    .LoadNum = CInt(Load_Num)
                                    .LoadCase = LoadCombo.Desc_Long

                                    Select Case StressRatio
                                        Case stress.Case1
                                            .ControllingCase = stress.Desc_Case1
                                    End Select

                                    .Ratio = StressRatio
                                End With
                                WorstRisStresses.Item(y).CheckWorst(Ris_Stress)
                            Next
                        End With

                        Dim Extra_TableHeader As String = ""
                        Dim Extra_TableHeaderLine1 As String = ""
                        Dim Extra_TableHeaderLine2 As String = ""

                        'SET TABLE HEADERS
                        If LiftAnal Then
                            Extra_TableHeader = "Stack Lifting Stress, Lift Angle = " & FEA.Config.RiserAngle.ToString & " Deg"
                            Extra_TableHeaderLine1 = "Stack Lifting Stresses Per ISO 13705 ASD, Load # " & Load_Num & ", Lift Angle = " & FEA.Config.RiserAngle.ToString & " Deg"
                            Extra_TableHeaderLine2 = "Load Combination #" & Load_Num & " " & LoadCombo.Desc_Long & " (" & LoadCombo.Config.Description(False, False) & "), FS = " & LoadCombo.SF.ToString
                        Else
                            Extra_TableHeader = "    Stack Compressive Stress, Load # " + Load_Num
                            Extra_TableHeaderLine1 = "STACK COMPRESSIVE STRESSES PER ISO 13705 ASD, Load # " & Load_Num
                            Extra_TableHeaderLine2 = "Load Combination #" & Load_Num & " " & LoadCombo.Desc_Long & " (" & LoadCombo.Config.Description(False, False) & "), FS = " & LoadCombo.SF.ToString
                        End If

                        'OUTPUT THE ENTIRE COLLECTION OF RISER ELEM STRESSES ONTO A TABLE
                        rVal.Add(Actual_Stress_Table_ASD(Extra_TableHeader, Extra_TableHeaderLine1, Extra_TableHeaderLine2, ActStress, Units, TOC, LiftAnal, False))

                        'PERFORM THE RISER PRESSURE CODE IF USER HAS SELECTED A PRESSURE LOAD GREATER THAN ZERO
                        Dim FactorPress As Double = LoadCombo.Load_Factors.Get_Factor("Pressure")
                        ' Same gate as the limit-state routine: a nonzero pressure factor, a
                        ' pressurised model, and not a lift run.
                        If FactorPress <> 0 And FEA.IsPressure And LiftAnal = False Then

                            Dim AxialStress As ArrayList = ActStress.List_fa
                            Dim BendingStress As ArrayList = ActStress.List_fb

                            Dim Riser_Press As New Riser_Pressure.clsPressure_Collection
                            FacStress.Add(Riser_Press.PressureStress(FEA, LoadCombo, AxialStress, BendingStress, WorstRisStresses, Units, TOC))

                        End If
                    End If
                Next


                Dim TOC_Entry_Worst As String = "Stack Compressive Stress, Worst Case"
                Dim Title_Line1_Worst As String = "STACK COMPRESSIVE STRESSES PER ISO 13705 ASD, Worst Case"
                Dim Title_Line2_Worst As String = "Highest Unity ratios for each member and the load case that produces it."

                Dim rVal2 As New clsOutput_Collection
                ' The summary uses ActStress_Worst, whose slot y holds element y's highest ratio
                ' across the combinations checked.
                If LiftAnal = False Then 'IF ANALYZED FOR STRESSES OTHERETHAN LIFTING THEN PRODUCE WORST CASE SUMMARY TABLE ON TOP
                    rVal2.Add(Actual_Stress_Table_ASD(TOC_Entry_Worst, Title_Line1_Worst, Title_Line2_Worst, ActStress_Worst, Units, TOC, LiftAnal, True))
                    rVal2.Add(rVal)
                    rVal2.Add(FacStress)
                Else 'IF ANALYZED FOR LIFTING ONLY DISPLAY THE ACTUAL STRESS TABLE
                    rVal2.Add(rVal)
                End If

                Return rVal2

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        ''' <summary>
        ''' Same layout as Actual_Stress_Table_Limit, but without A and Su and with an ftot column
        ''' showing fa + fb; only the worst-case summary gets the Load Case column.
        ''' </summary>
        Public Function Actual_Stress_Table_ASD(ByVal TOC_Entry As String,
                                                ByVal Title_Line1 As String,
                                                ByVal Title_Line2 As String,
                                                ByVal ActStress As clsActual_ISO13705_Collection,
                                                ByVal Units As String,
                                                ByRef TOC As clsTOC_Collection,
                                                ByVal Liftanal As Boolean,
                                                ByVal WorstSummary As Boolean) As clsOutput_Collection

            Dim ListElev As New ArrayList
            Dim ListMoment As New ArrayList
            Dim ListVert As New ArrayList
            Dim ListShear As New ArrayList
            Dim ListFa As New ArrayList
            Dim ListFb As New ArrayList
            Dim ListF_Tot As New ArrayList
            Dim ListAllow As New ArrayList
            Dim ListCase1 As New ArrayList
            Dim ListCase2 As New ArrayList
            Dim ListLoadFacfa As New ArrayList
            Dim ListLoadFacfb As New ArrayList
            Dim LoadNums As New ArrayList

            Try

                'LOOP THROUGH EACH ELEMENT TO GET OUTPUT SET UP IN TABLE
                With ActStress
                    For x = 0 To .Count - 1

                        Dim Stress As clsActual_ISO13705 = .Item(x)

                        With Stress
                            ListElev.Add(.ElBot)
                            ListShear.Add(.Shear / 1000)
                            ListMoment.Add(.Moment / 1000)
                            ListVert.Add(.Vertical / 1000)
                            ListFa.Add(.fa / 1000)
                            ListFb.Add(.fb / 1000)
                            ListF_Tot.Add((.fa + .fb) / 1000)
                            ListAllow.Add(.Allow / 1000)
                            ListCase1.Add(.Case1)
                            ' Val on an integer yields a Double, so this load-case column holds
                            ' Doubles, while the limit-state table adds the integer itself.
                            If WorstSummary Then LoadNums.Add(Val(.LoadNum))

                        End With

                    Next
                End With

                Dim Table As New clsTableData

                With Table
                    'DEFINE ALL THE COLUMNS IN THE TABLE
                    If Liftanal Then 'Change Column name
                        ' Lift tables label the column Elev because ElBot then holds the top
                        ' elevation.
                        .Cols.AddCol("Elev", "", Unit_Elev2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListElev, "ENGLISH", Units)
                    Else
                        .Cols.AddCol("Bot El", "", Unit_Elev2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListElev, "ENGLISH", Units)
                    End If
                    .Cols.AddCol("Shear", "", Unit_Force_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListShear, "ENGLISH", Units)
                    .Cols.AddCol("Moment", "", Unit_Moment_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListMoment, "ENGLISH", Units)
                    .Cols.AddCol("Vert", "", Unit_Force_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListVert, "ENGLISH", Units)
                    .Cols.AddCol(" fa ", "", Unit_Stress_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListFa, "ENGLISH", Units)
                    .Cols.AddCol(" fb ", "", Unit_Stress_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListFb, "ENGLISH", Units)
                    .Cols.AddCol(" ftot ", "", Unit_Stress_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListF_Tot, "ENGLISH", Units)
                    .Cols.AddCol("Allow", "Comp", Unit_Stress_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListAllow, "ENGLISH", Units)

                    .Cols.AddCol("Case1", "", Unit_Unity, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListCase1, "ENGLISH", Units)

                    ' Added only for the summary, where rows come from different combinations.
                    If WorstSummary Then .Cols.AddCol("Load", "Case", Unit_Integer, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, LoadNums, "ENGLISH", Units)

                    .SetAll(TOC_Entry, Title_Line1, Title_Line2, 4, 85, MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal,
                            True, False, True, True, False, Windows.Forms.HorizontalAlignment.Center, False)
                    .AddNote("fa     = Axial Stress                    | fb    = Bending Stress")
                    .AddNote("ftot   = Combined Axial & Bend: fa + fb  | Case1 = Unity Ratio: ftot / Allow ")
                    .AddNote("Allow  = Allowable Compressive Stress Calculated from Annex H.2")
                End With

                Dim rVal As New clsOutput_Collection
                rVal.AddTable(Table)
                rVal.AddBlank()
                Return rVal

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        ''' <summary>
        ''' Returns whichever of the two results has the larger WorstRatio, keeping the old one on a
        ''' tie. A winning new result is cloned, so the stored entry is independent of the
        ''' per-combination object. OldActStress must not be Nothing, which CreateBlanks ensures for
        ''' every slot it creates.
        ''' </summary>
        Public Function Find_Worst_Act_Stress(ByRef OldActStress As clsActual_ISO13705,
                                              ByVal NewActStress As clsActual_ISO13705) As clsActual_ISO13705

            Try
                Dim OldValue As Double = OldActStress.WorstRatio
                Dim NewValue As Double = NewActStress.WorstRatio

                ' Strictly greater is required, so a later combination with an equal ratio never
                ' displaces the earlier one.
                If NewValue > OldValue Then OldActStress = NewActStress.Clone

                Return OldActStress

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        ''' <summary>
        ''' Checks whether the stack shell needs stiffening rings, or whether the rings present are
        ''' adequate. With at most one ring in the model, every element is tested: R/t up to 160
        ''' passes outright, otherwise the shell thickness must cover the thickness required for the
        ''' wind moment M. With more rings, every ring is tested for spacing (1 ≤ Hs/d &lt; 3) and
        ''' for section modulus against Hs × M / (0.6 × Fy). WindPress is read by position, by
        ''' element in the first case and by ring in the second.
        ''' </summary>
        Public Function Stiff_Rings_Static(ByVal FEA As clsRisFEA,
                                           ByVal TreatConesAsStiffeners As Boolean,
                                           ByVal WindPress As ArrayList,
                                           ByVal Units As String,
                                           ByRef TOC As clsTOC_Collection) As clsOutput_Collection

            ' Static locals keep their values between calls. dNo is reset to PASS at the start of
            ' each branch, but Title_Ring, Title_Stress and RingResult carry over from earlier
            ' calls.
            Static Title_Ring As String
            Static Title_Stress As String
            Static RingResult As String
            Static dNo As String

            Dim rVal As New clsOutput_Collection

            'SET UP TABLE REPORT

            Try
                ' A model with one ring or none takes the per-element branch; only two or more
                ' rings lead to the per-ring checks.
                If FEA.RisStiffRings.Count <= 1 Then

                    Dim ListElev As New ArrayList
                    Dim ListRad As New ArrayList
                    Dim ListThk As New ArrayList
                    Dim ListRtio As New ArrayList
                    Dim ListLh As New ArrayList
                    Dim ListResults As New ArrayList
                    Dim ListWindPress As New ArrayList
                    Dim ListBending As New ArrayList
                    Dim Listthreq As New ArrayList
                    Dim ListRatio As New ArrayList
                    Dim Comments As New ArrayList

                    'WHEN R/t <= 160 THE CHECK IS A PASS

                    Dim Fy As Double

                    ' Reset so that a failure from an earlier call cannot colour this call's
                    ' summary line.
                    dNo = "PASS" 'RESET TO PASS

                    'LOOP THROUGH EACH ELEMENT AND GET INFORMATION TO POPULATE TABLE WITH
                    With FEA.RisElems
                        For x = 0 To .Count - 1

                            Dim RisElem As Riser_Elements.clsRisElem = .Item(x)
                            Dim Elev As Double = RisElem.Elev + FEA.RefElevs.Elev_Adj
                            Dim ElevBot As Double = FEA.RisElems.ElBot(RisElem) + FEA.RefElevs.Elev_Adj
                            ' An OD of 5 gives De = 60 and Radius = 30.
                            Dim De As Double = RisElem.OD * 12 'Change to inches since the code is based on inches
                            Dim tshell As Double = RisElem.Thick(FEA.Config.Corroded)
                            Dim E As Double = RisElem.E(FEA.Config.Hot)
                            ' Fy is declared outside the loop and overwritten for each element, so
                            ' each check uses its own element's yield.
                            Fy = RisElem.Fy(FEA.Config.Hot)

                            '*************************************************************************
                            'STATIC STIFFENER CALCULATIONS
                            '*************************************************************************
                            Dim Radius As Double = De / 2
                            ' R/t decides the first test: 30 / 0.25 = 120, which is at or below
                            ' 160 and passes without further checks.
                            Dim Rt As Double = Radius / tshell
                            '13.4.9

                            Dim Lh As Double = Rt / 160   'length of each section eq H.13 from ISO

                            'DETERMINE MOMENT AS GIVEN IN 13705
                            Dim W As Double = WindPress(x)
                            ' WorstPress is not involved here: WindPress is indexed by element
                            ' position, so it must hold at least one value per element. The Lh
                            ' value computed just above is gathered into ListLh but plays no part
                            ' in the pass or fail decision.
                            ListWindPress.Add(W)
                            ' De / 12 returns the diameter to the OD value: W = 30 and De = 60
                            ' give M = 0.08 × 30 × 5² = 60.
                            Dim M_CodeEq77 As Double = 0.08 * W * (De / 12) ^ 2
                            ListBending.Add(M_CodeEq77)

                            ' Required thickness without rings: M = 60 and Fy = 36,000 give
                            ' sqrt(300 / 32,400) ≈ 0.096. A zero Fy makes the requirement
                            ' infinite, which fails once R/t exceeds 160.
                            Dim thick_calc As Double = (5 * M_CodeEq77 / (0.9 * Fy)) ^ 0.5
                            Listthreq.Add(thick_calc)

                            'THIS RATIOS THE CALCULATED THICKNESS TO THE ACTUAL SHELL THICKNESS
                            Dim Ratio As Double = thick_calc / tshell
                            ' The ratio of required to actual thickness, e.g. 0.096 / 0.25 ≈
                            ' 0.385; values up to 1 pass.
                            ListRatio.Add(Ratio)

                            Dim Result As String = ""
                            ' R/t at or below 160 passes whatever the ratio. Above 160, a ratio up
                            ' to 1 passes, and anything larger fails the element and sets dNo for
                            ' the summary line.
                            If Rt <= 160 Then
                                Comments.Add("R/t <= 160")
                                Result = "PASS"
                            Else
                                If Ratio <= 1 Then
                                    Comments.Add("t>(5*M/(.9*Fy))^0.5")
                                    Result = "PASS"
                                Else
                                    Comments.Add("t<=(5*M/(.9*Fy))^0.5")
                                    Result = "FAIL"
                                    dNo = "FAIL"
                                End If
                            End If


                            '***************************************************************************
                            'OUTPUT ALL THE INFORMATION THAT WAS JUST CALCULATED ABOVE ONTO ARRAYLISTS
                            '***************************************************************************
                            ListElev.Add(Elev)
                            ListRad.Add(Radius)
                            ListThk.Add(tshell)
                            ListRtio.Add(Rt)
                            ListLh.Add(Lh)

                            ListResults.Add(Result)
                        Next
                    End With


                    'SET UP TABLE REPORT
                    Dim Table As New clsTableData

                    With Table
                        .Cols.AddCol("Elev", "", Unit_Elev2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListElev, "ENGLISH", Units)
                        .Cols.AddCol("R", "", Unit_Len_2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListRad, "ENGLISH", Units)
                        .Cols.AddCol("t", "", Unit_Len, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListThk, "ENGLISH", Units)
                        .Cols.AddCol("R/t", "", Unit_None1, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListRtio, "ENGLISH", Units)

                        .Cols.AddCol("Press", "", Unit_WindPress, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListWindPress, "ENGLISH", Units)
                        .Cols.AddCol("M", "", Unit_Moment_Unit, Windows.Forms.HorizontalAlignment.Center, Windows.Forms.HorizontalAlignment.Center, ListBending, "ENGLISH", Units)
                        .Cols.AddCol("treqd", "", Unit_Len, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, Listthreq, "ENGLISH", Units)
                        .Cols.AddCol("Ratio", "treqd/t", Unit_Unity, Windows.Forms.HorizontalAlignment.Center, Windows.Forms.HorizontalAlignment.Center, ListRatio, "NONE", Units)

                        .Cols.AddCol("Result", "", Unit_Result, Windows.Forms.HorizontalAlignment.Left, Windows.Forms.HorizontalAlignment.Center, ListResults, "ENGLISH", Units)
                        .Cols.AddCol("Comments", "", Unit_String, Windows.Forms.HorizontalAlignment.Left, Windows.Forms.HorizontalAlignment.Center, Comments, "ENGLISH", Units)

                        .SetAll("Stiffening Ring Analysis Static", "Check Stiffening Rings per ISO 13705 Para 13.4.9",
                                "If R/t <= 160 OR t <= (5*M / (5*Fy))^0.5 then Rings not required", 4, 85,
                                MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal,
                                True, False, True, True, False, Windows.Forms.HorizontalAlignment.Center, False)

                        .AddNote("R     = Radius of Stack            d    =  Outer Diameter: 2 * R")
                        .AddNote("t     = Thickness of stack         R/t  =  Ratio to determine if rings required")
                        .AddNote("Ratio = Wind Pressure              M    = Max Moment (CICIND 10 Eqn 7.44): 0.08*Press*d^2")
                        .AddNote("treqd = Reqd Thk for no rings:  [5*M / (9*Fy)]^0.5   {Para 13.4.9}")

                    End With

                    'OUTPUT TABLE TO DOCUMENT

                    rVal.AddTable(Table)
                    rVal.AddBlank()
                    ' dNo is FAIL if any element failed, which selects the red summary line.
                    If dNo = "PASS" Then
                        rVal.AddLine("All checks passed, no stiffening rings are required on the stack.", Drawing.Color.Green, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                    Else
                        rVal.AddLine("All checks did NOT pass, therefore the stack requires stiffening at one or more locations.", Drawing.Color.Red, Windows.Forms.HorizontalAlignment.Center, 12, Drawing.FontStyle.Regular)
                    End If
                    rVal.AddBlank()

                Else


                    'COLLECT MIN MODULUS DATA INTO ARRAY LISTS FOR SHELL ELEMENT(S) ADJACENT TO STIFFENING RING
                    Dim ListRing As New ArrayList
                    Dim ListID As New ArrayList
                    Dim ListElev As New ArrayList
                    Dim ListHs As New ArrayList
                    Dim ListDiam As New ArrayList
                    Dim ListThk As New ArrayList
                    Dim ListZ_req As New ArrayList
                    Dim ListRatio As New ArrayList
                    Dim ListZact As New ArrayList
                    Dim ListWindPress As New ArrayList
                    Dim ListM As New ArrayList
                    Dim ListHsRatio As New ArrayList
                    Dim Listresult_Hs As New ArrayList

                    ' Hot and Corroded are read here, while the calls below read FEA.Config
                    ' directly.
                    Dim Hot As Boolean = FEA.Config.Hot
                    Dim Corroded As Boolean = FEA.Config.Corroded
                    dNo = "PASS" 'RESET TO PASS

                    If FEA.RisStiffRings.Count = 0 Then
                        Return Nothing
                    End If

                    Dim Fy As Double

                    'LOOP THROUGH EACH STIFFENER RING AND GET INFORMATION TO POPULATE TABLE WITH

                    With FEA.RisStiffRings
                        For x = 0 To .Count - 1

                            'CALCULATE THE NUMBER OF THE STIFFENING RING
                            Dim no As Integer = x + 1
                            ' Rings are numbered from 1 in the order of FEA.RisStiffRings.
                            ListRing.Add(no)

                            Dim StiffRing As Stiffening_Rings.clsRiserStiffeningRing = .Item(x)
                            Dim Elev As Double = StiffRing.Elevation

                            '***********************************************************************************
                            'FIND THE CORRESPONDING SHELL ELEMENT TO REFERENCE FOR THIS STIFFENING RING
                            '***********************************************************************************
                            Dim RisElem As Riser_Elements.clsRisElem = FEA.RisElems.FindElem(Elev)
                            ' The ring's elevation locates the shell element it sits on, and that
                            ' element supplies Fy, diameter and thickness for the ring check.
                            Dim FEA_Index As Integer = FEA.RisElems.FindIndex(Elev)

                            Fy = RisElem.Fy(FEA.Config.Hot)

                            With StiffRing
                                ' The displayed ring elevation adds the element collection's
                                ' adjustment; the calculation uses the unadjusted elevation.
                                ListElev.Add(.Elevation + FEA.RisElems.Elev_Adj)
                                ListID.Add(.Stiff_Ring_ID)
                            End With

                            ' De is in the same 12× units as the static branch, and it is
                            ' converted back wherever OD units are needed.
                            Dim De As Double = RisElem.OD * 12
                            ListDiam.Add(De)
                            Dim tshell As Double = RisElem.Thick(FEA.Config.Corroded)
                            ListThk.Add(tshell)

                            '*************************************************************************
                            'STATIC STIFFENER CALCULATIONS
                            '*************************************************************************
                            'DETERMINE MOMENT AS GIVEN IN 13705
                            Dim W As Double = WindPress(x)
                            ' In this branch WindPress is indexed by ring position, so it needs at
                            ' least as many entries as there are rings.
                            ListWindPress.Add(W)
                            Dim M_CodeEq77 As Double = 0.08 * W * (De / 12) ^ 2
                            ListM.Add(M_CodeEq77)
                            Dim Hs As Double = StiffRing.Stiffener_Spacing  'MAXIMUM SPAN BETWEEN RINGS
                            ListHs.Add(Hs)
                            ' Hs is compared against the OD value: Hs = 10 with De = 60 gives 10 /
                            ' 5 = 2, inside the accepted band.
                            Dim HsRatio As Double = Hs / (De / 12)    'RATIO OF SPACING TO DIAM: NOW IN FEET
                            ListHsRatio.Add(HsRatio)

                            Dim result_Hs As String = ""
                            ' The accepted spacing is 1 ≤ Hs/d < 3, so a ratio of exactly 3 fails
                            ' and exactly 1 passes.
                            If HsRatio >= 1 And HsRatio < 3 Then
                                result_Hs = "PASS"
                            Else
                                result_Hs = "FAIL"
                            End If
                            Listresult_Hs.Add(result_Hs)
                            ' Required section modulus: Hs = 10, M = 60 and Fy = 36,000 give 10 ×
                            ' 12 × 60 / 21,600 ≈ 0.333.
                            Dim Z_req As Double = Hs * 12 * M_CodeEq77 / (0.6 * Fy)
                            ListZ_req.Add(Z_req)
                            ' The provided modulus comes from the ring's combined section
                            ' properties; a zero value makes the ratio infinite for any positive
                            ' requirement.
                            Dim Z_act As Double = StiffRing.SectProp(False).Comb_Sy
                            ListZact.Add(Z_act)

                            ' Required over provided, so a value above 1 means the ring falls
                            ' short of the needed modulus.
                            Dim Ratio As Double = Z_req / Z_act
                            ListRatio.Add(Ratio)

                            ' RingResult is overwritten for each ring, so after the loop it
                            ' reflects only the last ring; the table shows the spacing result and
                            ' ratio for every ring.
                            If result_Hs = "PASS" And Ratio <= 1 Then
                                RingResult = "PASS"
                            Else
                                RingResult = "FAIL"
                            End If

                        Next
                    End With

                    'OUTPUT THE RESULTS
                    Dim Num_Rings As Integer = FEA.RisStiffRings.Count
                    ' These titles are stored in the static locals and kept between calls.
                    Title_Ring = "Circumferential Stiffening Ring"
                    Title_Stress = "Stress Analysis"

                    Dim Table As New clsTableData

                    With Table
                        .Cols.AddCol("Num", "", Unit_Integer, Windows.Forms.HorizontalAlignment.Center, Windows.Forms.HorizontalAlignment.Center, ListRing, "ENGLISH", Units)
                        .Cols.AddCol("Stiff", "Ring", Unit_String, Windows.Forms.HorizontalAlignment.Center, Windows.Forms.HorizontalAlignment.Left, ListID, "ENGLISH", Units)
                        .Cols.AddCol("Elev", "", Unit_Elev2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListElev, "ENGLISH", Units)
                        .Cols.AddCol("d", "", Unit_Len_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListDiam, "ENGLISH", Units)
                        .Cols.AddCol("Press", "", Unit_WindPress, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListWindPress, "ENGLISH", Units)
                        .Cols.AddCol("Hs", "", Unit_Len_Big, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListHs, "ENGLISH", Units)
                        .Cols.AddCol("Hs/d", "", Unit_None2, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListHsRatio, "ENGLISH", Units)
                        .Cols.AddCol("Result", "Spacing", Unit_Result, Windows.Forms.HorizontalAlignment.Center, Windows.Forms.HorizontalAlignment.Center, Listresult_Hs, "ENGLISH", Units)

                        .Cols.AddCol("M", "", Unit_Moment_Unit, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListM, "ENGLISH", Units)
                        .Cols.AddCol("Zreqd", "", Unit_Len_3, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListZ_req, "ENGLISH", Units)
                        .Cols.AddCol("Zact", "", Unit_Len_3, Windows.Forms.HorizontalAlignment.Right, Windows.Forms.HorizontalAlignment.Center, ListZact, "ENGLISH", Units)
                        .Cols.AddCol("Ratio", "Zreqd/Zact", Unit_Unity, Windows.Forms.HorizontalAlignment.Center, Windows.Forms.HorizontalAlignment.Center, ListRatio, "NONE", Units)

                        .SetAll("Stiffening Rings Static per ISO 13705 Code", "Stiffening Ring check per ISO 13705 Para 13.4.9", "", 4, 85,
                                MecaLibrary.MecaGeneral.Font_Normal, MecaLibrary.MecaGeneral.Font_Normal,
                                True, False, True, True, False, Windows.Forms.HorizontalAlignment.Center, False)
                        ' The notes restate the spacing band and the Zreqd formula used above as
                        ' text only.
                        .AddNote("Hs    = Sum Of 1/2 Of Distances On Each side Of Stiffening Ring")
                        .AddNote("d     = Outer Diameter of Stack")
                        .AddNote("Result= The spacing is acceptable if 1 <= Hs/d <3")
                        .AddNote("Press = Wind pressure acting at stiffening ring")
                        .AddNote("M     = Max Moment (no eqn provided so use CICIND 10 Eqn 7.44): 0.08 * Press * d^2")
                        .AddNote("Zreqd = Required Section Modulus:  Hs*M / (0.6 * Fy)  {Para 13.4.9}")
                        .AddNote("Zact  = Actual section modulus provided by ring")
                        .AddNote("The stiffener is acceptable if it meets the spacing and section modulus requirements")

                    End With

                    rVal.AddTable(Table)
                    rVal.AddBlank()
                    rVal.AddBlank()

                End If

                Return rVal


            Catch ex As Exception
                Throw ex
            End Try

        End Function
        ''' <summary>
        ''' Creates the default load combinations for this code type
        ''' </summary>
        Public Sub StdLoadCombinations(ByRef Combos As clsLoadCombo_Collection, ByVal IsGuyed As Boolean, ByVal IsHot As Boolean,
                                       ByVal Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria,
                                       ByVal Codes As Module_Codes.clsCodes)
            'CREATE CLASS LOAD COMBINATIONS
            Dim LF As New clsLoadFac_Collection
            ' Fills Combos with wind combinations and, when a seismic code is selected, seismic
            ' combinations. The family is chosen by the wind or seismic basis (ASD or ultimate)
            ' and by Method. This flag is set for limit state with ASD wind, allowable stress with
            ' ultimate wind, any ASD-basis seismic case, and allowable stress with ultimate
            ' seismic; when set, AddDisclaimer runs at the end. The stress factor is 1 in every
            ' branch.
            Dim UltToASD_Conversion As Boolean = False

            ' Combos is marked ASD and automatic before any combination is added, regardless of
            ' Method.
            Combos.ASD = True
            Combos.Automatic = True

            Try

                'SET NORMAL WIND CONDITIONS
                Combos.Description.Add("Wind Combinations:")

                Dim Hot As Boolean = False
                Dim MaxStress_Factor As Double

                ' Branches on whether the wind conversion reports an ASD basis: the ASD case uses
                ' the ASCE 7-05 wind object, and any other value uses the ASCE 7-10 one.
                Select Case Codes.WindConversion(Nothing).ASD

                    Case True 'WIND VELOCITY GIVEN IN ASD | ASCE 7-05
                        Dim Wind As New Wind_ASCE7.clsWind_ASCE705
                        ' The second argument to StdWindCombinations is True for the
                        ' allowable-stress method and False for limit state; the description lines
                        ' explain the choice in the output.
                        If Me.Method = API_ASD Then 'COMBINATIONS IN ASD & STRESS FACTOR OF 1
                            MaxStress_Factor = 1
                            Wind.StdWindCombinations(Combos, True, MaxStress_Factor, IsGuyed, Codes)
                            With Combos.Description
                                .Add("  The stress criteria is ISO 13705 (ASD) and a wind criteria was selected which is")
                                .Add("  also based upon ASD.  The load combinations are therefore adopted using the")
                                .Add("  ASCE 7-05 ASD load combinations with a stress factor = " & MaxStress_Factor.ToString)
                            End With
                        Else
                            MaxStress_Factor = 1
                            Wind.StdWindCombinations(Combos, False, MaxStress_Factor, IsGuyed, Codes)  'this is the strength combinations based on A.S.C.E. 7-05 in ASD format
                            With Combos.Description
                                .Add("  The stress criteria is ISO 13705 (Limit State) and a wind criteria was selected ")
                                .Add("  which is based upon ASD.  The load combinations are therefore based upon ")
                                .Add("  ASCE 7-05 strength load combinations with a stress factor = " & MaxStress_Factor.ToString)
                                UltToASD_Conversion = True
                            End With
                        End If

                    Case Else 'WIND VELOCITY GIVEN IN ULTIMATE | ASCE 7-10

                        Dim Wind As New Wind_ASCE7.clsWind_ASCE710
                        If Me.Method = API_ASD Then 'COMBINATIONS IN ASD & STRESS FACTOR OF 1
                            MaxStress_Factor = 1
                            Wind.StdWindCombinations(Combos, True, MaxStress_Factor, IsGuyed, Codes)
                            With Combos.Description
                                .Add("  The stress criteria is ISO 13705 (ASD) and a wind criteria was selected which is")
                                .Add("  based upon Ultimate loads.  The load combinations are therefore adopted using the")
                                .Add("  ASCE 7-10 ASD load combinations with a stress factor = " & MaxStress_Factor.ToString)
                            End With
                            ' Ultimate wind combined with the allowable-stress method sets the
                            ' flag for the disclaimer.
                            UltToASD_Conversion = True
                        Else
                            MaxStress_Factor = 1
                            Wind.StdWindCombinations(Combos, False, MaxStress_Factor, IsGuyed, Codes)
                            With Combos.Description
                                .Add("  The stress criteria is ISO 13705 (Limit States) and a wind criteria was selected which is")
                                .Add("  also based upon Ultimate loads.  The load combinations are therefore adopted using the")
                                .Add("  ASCE 7-10 Strength load combinations with a stress factor = " & MaxStress_Factor.ToString)
                            End With
                        End If
                End Select


                'SET SEISMIC CONDITIONS - ADD SEISMIC LOAD COMBINATIONS TO EXISTING LOAD COMBINATIONS
                If Codes.Seismic <> "Code_Seismic_None" Then

                    ' Seismic combinations are appended after the wind ones already in Combos,
                    ' under their own description heading.
                    Combos.Description.Add("")
                    Combos.Description.Add("Seismic Combinations:")

                    ' Only the exact text "ASD" takes the built-in branch; any other basis goes to
                    ' the ASCE 7-10 object.
                    Select Case Codes.SeismicBasis

                        Case "ASD"

                            ' The seismic load factor is 1 for the allowable-stress method and 1.5
                            ' for limit state, and it appears in the combination names, for
                            ' example D+1.5*E.
                            Dim Seis_LoadFac As Single = 1
                            If Me.Method = API_ASD Then 'COMBINATIONS IN ASD AND STRESS FACTOR = 1
                                MaxStress_Factor = 1
                                Seis_LoadFac = 1
                                With Combos.Description
                                    .Add("  The stress criteria is ISO 13705 (ASD) and a seismic criteria was selected which is")
                                    .Add("  also based upon ASD.  The load combinations are therefore adopted using the")
                                    .Add("  load factors of 1 with a stress factor = " & MaxStress_Factor.ToString)
                                End With
                                UltToASD_Conversion = True
                            Else 'COMBINATIONS IN LIMIT STATE AND THE SEISMIC CRITERIA WAS ADOPTED USING A A.S.C.E. 7-05 IN ASD BASIS SO LF = 1.5
                                MaxStress_Factor = 1
                                Seis_LoadFac = 1.5
                                With Combos.Description
                                    .Add("  The stress criteria is ISO 13705 (Limit State) and a seismic criteria was selected ")
                                    .Add("  which is based upon ASD.  Since ultimate loads are generally 1.5 times higher than")
                                    .Add("  ASD loads, the seismic load factor is taken to be 1.5.  The stress factor = " & MaxStress_Factor.ToString)
                                    UltToASD_Conversion = True
                                End With
                            End If

                            ' LF is built up cumulatively: the first combination gets dead 1 plus
                            ' seismic, and live 1 is then added to the same set for the second.
                            ' Each combination receives LF.Clone rather than LF itself, because LF
                            ' keeps changing.
                            LF.Clear()

                            LF.AddDead(1)
                            LF.AddSeismic(Seis_LoadFac)
                            ' The dead-plus-seismic combination comes first and the one including
                            ' live load second, both with the stress factor of 1.
                            Combos.AddGuyorSelf("D+" & Seis_LoadFac.ToString & "*E", True, True, MaxStress_Factor, LF.Clone, IsGuyed)

                            LF.AddLive(1)
                            Combos.AddGuyorSelf("D+L+" & Seis_LoadFac.ToString & "*E", True, True, MaxStress_Factor, LF.Clone, IsGuyed)

                        Case Else


                            ' The ASCE 7-10 object supplies the seismic combinations for any
                            ' non-ASD seismic basis; True or False again selects allowable stress
                            ' or limit state.
                            Dim Wind As New Wind_ASCE7.clsWind_ASCE710
                            If Me.Method = API_ASD Then 'COMBINATIONS IN ASD AND STRESS FACTOR = 1
                                MaxStress_Factor = 1
                                With Combos.Description
                                    .Add("  The stress criteria is ISO 13705 (ASD) and a seismic criteria was selected which is")
                                    .Add("  based upon Ultimate loads.  The load combinations are therefore adopted using the")
                                    .Add("  ASCE 7-10 ASD load combinations with a stress factor = " & MaxStress_Factor.ToString)
                                End With
                                Wind.StdSeismicCombinations(Combos, True, MaxStress_Factor, IsGuyed, Codes)
                                UltToASD_Conversion = True
                            Else
                                MaxStress_Factor = 1
                                With Combos.Description
                                    .Add("  The stress criteria is ISO 13705 (Limit States) and a seismic criteria was selected which is")
                                    .Add("  also based upon Ultimate loads.  The load combinations are therefore adopted using the")
                                    .Add("  ASCE 7-10 Strength load combinations with a stress factor = " & MaxStress_Factor.ToString)
                                End With
                                Wind.StdSeismicCombinations(Combos, False, MaxStress_Factor, IsGuyed, Codes)
                            End If

                    End Select
                End If

                'MODIFY DISCLAIMER TO DENOTE IF U->ASD AND ASD > U      
                If UltToASD_Conversion = True Then Combos.AddDisclaimer()

            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Copies the names and Method and clones Allowables entry by entry, which carries EqnH1
        ''' and EqnH2 only. UserInput is not copied, so the clone starts with a fresh input
        ''' collection.
        ''' </summary>
        Friend Function Clone() As clsStress_ISO13705
            Dim rval As New clsStress_ISO13705

            With rval
                .CodeName = Me.CodeName
                .CodeDesc = Me.CodeDesc
                .Method = Me.Method
                .Allowables = Me.Allowables.Clone
            End With

            Return rval
        End Function

    End Class

End Module
