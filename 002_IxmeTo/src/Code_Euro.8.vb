' Implements checks against EN 1993 parts for a riser or stack. A shell stress element derives its
' buckling resistances and unity ratios on demand from reduction factors, fyk and Gama_M1, and a
' typed collection holds one element per riser element. A fatigue class collects its inputs
' through a grid and a text file, then runs a vortex-shedding check. That check gets a cycle count
' from the Vortex object, picks an S-N slope and equivalence factor, and compares each FEA
' element's moment range with the detail category at its elevation. It then reports a table and
' pushes each ratio into the matching worst-stress record by index. A seismic class only holds
' inputs and their starting values.
Imports System.Math
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.Chimneys
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaMath
Imports MecaLibrary.MembJointLoads
Imports MecaLibrary.LoadCombos
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaLimits
Imports MecaLibrary.MecaSection
Imports MecaLibrary.MecaMaterial
Imports MecaLibrary.MecaAxialWeld
Imports MecaLibrary.MecaCircWeld
Imports MecaLibrary.MecaLoading
Imports MecaLibrary.AccessDatabase
Imports System.Data.OleDb
Imports MecaLibrary.MecaOutput_Misc
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.Meca_Loading
Imports MecaLibrary.Meca_RisFEA
Imports MecaLibrary
Imports IxmeTo.Code_Base

Partial Public Module Code_Euro
#Region " Stress Analysis"
    Partial Public Class clsStress_Elem_Euro

        ''' <summary>
        ''' Passes the circumferential-direction parameters to the shared X function; kq, Ki and
        ''' s_qRk all take their value from this result.
        ''' </summary>
        Public Function Xq() As Double
            Return X(Lq, Lqo, aq, B, n)
        End Function

#Region " Euro Coefficients"
        ''' <summary>
        ''' The exponent rises linearly with the axial reduction factor: Xx = 0 gives 1.25 and Xx =
        ''' 1 gives 2.0.
        ''' </summary>
        Public Function kx() As Double
            'Ref EN 1993-1-6 Table 8.3
            Return 1.25 + 0.75 * Xx()
        End Function
        ''' <summary>
        ''' Same form as kx: Xq = 0.4 gives 1.25 + 0.3 = 1.55.
        ''' </summary>
        Public Function kq() As Double
            'Ref EN 1993-1-6 Table 8.3
            Return 1.25 + 0.75 * Xq()
        End Function
        ''' <summary>
        ''' Shear exponent spans 1.75 at Xt = 0 to 2.0 at Xt = 1.
        ''' </summary>
        Public Function kt() As Double
            'Ref EN 1993-1-6 Table 8.3
            Return 1.75 + 0.25 * Xt()
        End Function
        ''' <summary>
        ''' Squared product of the two reduction factors, so it stays between 0 and 1 when both do:
        ''' Xx = 0.8 and Xq = 0.5 give 0.16.
        ''' </summary>
        Public Function Ki() As Double
            'Ref EN 1993-1-6 Eq 8.32
            Return (Xx() * Xq()) ^ 2
        End Function
#End Region
#Region " Euro Design Codes"
        Public Function s_xRk() As Double
            'Ref EN 1993-1-6 7.1.1 and Table 8.1
            Dim Area As Double = fyk()
            ' Characteristic axial buckling stress is the reduction factor times fyk, so Xx = 0.6
            ' with fyk = 355 gives 213.
            Return Xx() * fyk()
        End Function
        Public Function s_qRk() As Double
            'Ref EN 1993-1-6 7.1.1 and Table 8.1
            Return Xq() * fyk()
        End Function
        ''' <summary>
        ''' Shear resistance uses the von Mises shear yield fyk / √3: Xt = 1 with fyk = 355 gives
        ''' about 205.
        ''' </summary>
        Public Function t_xqRk() As Double
            'Ref EN 1993-1-6 7.1.1 and Table 8.1
            Return Xt() * fyk() / Sqrt(3)
        End Function
        ''' <summary>
        ''' Design values divide by Gama_M1, which the collection's Add sets per element. A zero
        ''' Gama_M1 gives Infinity here, and the unity ratios then see a zero ratio.
        ''' </summary>
        Public Function s_xRd() As Double
            'Ref EN 1993-1-6 8.5.2 (1)
            Return s_xRk() / Gama_M1
        End Function
        Public Function s_qRd() As Double
            'Ref EN 1993-1-6 8.5.2 (1)
            Return s_qRk() / Gama_M1
        End Function
        Public Function t_xqRd() As Double
            'Ref EN 1993-1-6 8.5.2 (1)
            Return t_xqRk() / Gama_M1
        End Function
        ''' <summary>
        ''' Takes the larger of the separate axial and circumferential ratios. With f_xEd = 50,
        ''' s_xRd = 200, f_qEd = 30 and s_qRd = 60, the result is max(0.25, 0.5) = 0.5.
        ''' </summary>
        Public Function Unity_Ratio1() As Double
            'Ref EN 1993-1-6 Eq 8.30
            Dim Top As Double = f_xEd()
            Dim Bot As Double = s_xRd()
            Dim top2 As Double = f_qEd()
            Dim bot2 As Double = s_qRd()
            Dim Ratio As Double = Top / Bot
            Dim Ratio2 As Double = top2 / bot2
            ' A 0/0 ratio is NaN, and Math.Max returns NaN when either argument is NaN, so each
            ' ratio is zeroed first. A nonzero stress over zero resistance stays Infinity.
            If Double.IsNaN(Ratio) Then Ratio = 0
            If Double.IsNaN(Ratio2) Then Ratio2 = 0
            Return Math.Max(Ratio, Ratio2)
        End Function
        Public Function Unity_Ratio2() As Double
            'Ref EN 1993-1-6 Eq 8.31
            Dim Result As Double
            Dim dse As Double = f_xEd() / 1000
            Dim dsc As Double = s_xRd()
            Dim m As Double = kx()
            Dim KiVal As Double = Ki()
            Dim dse_ As Double = f_qEd()
            Dim dsc_ As Double = s_qRd()
            ' The interaction sum raises each ratio to its own exponent and subtracts the Ki
            ' coupling term. With Xx = Xq = 1 (kx = kq = 2, Ki = 1), axial and circumferential
            ' ratios of 0.5 and no shear, it is 0.25 − 0.25 + 0.25 + 0 = 0.25.
            Result = (f_xEd() / s_xRd()) ^ kx() - Ki() * (f_xEd() / s_xRd()) * (f_qEd() / s_qRd()) + (f_qEd() / s_qRd()) ^ kq() + (f_xqEd() / t_xqRd()) ^ kt()
            ' A negative stress ratio raised to a non-integer exponent yields NaN, which is
            ' reported here as 0.
            If Double.IsNaN(Result) Then Result = 0
            Return Result
        End Function

        ''' <summary>
        ''' The governing unity ratio is the larger of the separate check and the interaction check.
        ''' </summary>
        Public Function Unity_Ratio() As Double
            'Ref EN 1993-1-6 Eq 8.29
            Dim Ratio1 As Double = Unity_Ratio1()
            Dim Ratio2 As Double = Unity_Ratio2()
            Return Math.Max(Ratio1, Ratio2)


        End Function
#End Region
#Region " Unity Checks"
        Public Function Nb() As Double
            ' The axial load is whatever Vertical value was given to the element, usually through
            ' the collection's Add.
            Return Vertical
        End Function
        Public Function Ncrit() As Double
            ' Critical axial load is the critical axial stress from s_xRcr times the section area
            ' A.
            Return (s_xRcr() * A)
        End Function
        Public Function Nratio() As Double
            ' Division is unguarded: a zero Ncrit gives Infinity, or NaN when Nb is also zero.
            Return Nb() / Ncrit()
        End Function
#End Region

    End Class

    ''' <summary>
    ''' Typed wrapper over the untyped List that CollectionBase provides; the fatigue code elsewhere
    ''' relies on index positions matching riser elements.
    ''' </summary>
    Public Class clsStress_Elem_Euro_Collection
        Inherits System.Collections.CollectionBase

        Public Sub New()
        End Sub

        Default Public ReadOnly Property Item(ByVal Index As Integer) As clsStress_Elem_Euro
            Get
                ' An index past the end returns Nothing instead of throwing. A negative index
                ' still passes this test when the list is non-empty, and List then throws.
                If List.Count > 0 And Index <= List.Count - 1 Then
                    Return CType(List(Index), clsStress_Elem_Euro)
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' Builds a new element from the loads and settings and appends it. The element stores only
        ''' these inputs; all resistances and ratios are recomputed from them on each call.
        ''' </summary>
        Public Sub Add(ByVal _RisElem As clsRisElem, ByVal _Corroded As Boolean, ByVal _Hot As Boolean, ByVal _Fab_Class As String, _
                       ByVal _Gama_M1 As Double, ByVal _Vertical As Double, ByVal _Moment As Double, ByVal _Torsion As Double, _
                       ByVal _qw_max As Double, ByVal _qs As Double, ByVal _Case_Axial As Integer, ByVal _Case_Circ As Integer)
            Dim NewStress As New clsStress_Elem_Euro
            With NewStress
                .RisElem = _RisElem
                .Corroded = _Corroded
                .Hot = _Hot
                .Fab_Class = _Fab_Class
                .Gama_M1 = _Gama_M1
                .Vertical = _Vertical
                .Moment = _Moment
                .Torsion = _Torsion
                .qw_max = _qw_max
                .qs = _qs
                .Case_Axial = _Case_Axial
                .Case_Circ = _Case_Circ
            End With
            List.Add(NewStress)
        End Sub

        ''' <summary>
        ''' Appends the given instance itself, so later changes through either reference are seen by
        ''' both.
        ''' </summary>
        Public Sub Add(ByVal Inst As clsStress_Elem_Euro)
            List.Add(Inst)
        End Sub

        Public Sub SetItem(ByVal ActStress As clsStress_Elem_Euro, ByVal Index As Integer)
            ' Replaces an existing slot; unlike Item, an out-of-range Index is passed straight to
            ' List and throws.
            List(Index) = ActStress
        End Sub

        Public Sub CreateBlanks(ByVal NumEntries As Integer)
            ' Clearing first means the list ends with exactly NumEntries default elements; zero or
            ' a negative count leaves it empty.
            List.Clear()
            Try
                For i As Integer = 0 To NumEntries - 1
                    Dim NewStress As New clsStress_Elem_Euro
                    List.Add(NewStress)
                Next
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
    End Class

#End Region
#Region " Fatigue Analysis"
    ''' <summary>
    ''' Holds the fatigue inputs and runs the vortex-shedding fatigue check against the detail
    ''' categories in FatCat_Col.
    ''' </summary>
    Public Class clsFatigue_Euro
#Region " Properties"
        ''' <summary>
        ''' User Input Collection
        ''' </summary>
        ''' <remarks></remarks>
        Public Property UserInput As New clsUserInputCollection
        ''' <summary>
        ''' Return the CodeName
        ''' </summary>
        ''' <remarks></remarks>
        Public Property CodeName As String

        ''' <summary>
        ''' Return the CodeDesc
        ''' </summary>
        ''' <remarks></remarks>
        Public Property CodeDesc As String

        ''' <summary>
        ''' Partial Safety Factor for Resistance (EN 1993-3-2 Para 9.5 recomends a value of 1.0)
        ''' </summary>
        ''' <remarks></remarks>
        Public Property GFf As Double
        ''' <summary>
        ''' Partial Safety Factor for Fatigue Strength
        ''' </summary>
        ''' <remarks></remarks>
        Public Property GMf As Double
        ''' <summary>
        ''' Construction Detail Category
        ''' </summary>
        ''' <remarks></remarks>
        Public Property FatCat_Col As FatigueCategory.clsFatigueCategory_Collection

        ''' <summary>
        ''' Design life in years; Fatigue and Ncycles pass it to Vortex.Calc_NCycles to get the
        ''' cycle count.
        ''' </summary>
        Public Property TyrsLife As Double
        ''' <summary>
        ''' FEA and Vortex are replaced by the models passed to Fatigue each time it runs a check.
        ''' </summary>
        Public Property FEA As New clsRisFEA
        Public Property DynMode As New clsDynMode
        Public Property Vortex As New clsVortex_Euro
#End Region
        Public Sub SetAll(_q As Double, _Importance As Double, _Exposure As String, _Override_Flex_Criteria As Boolean)
        End Sub

        Public Sub New()
            Defaults()
        End Sub

        ''' <summary>
        ''' These starting values match the defaults given to LineIO in FileIO; change both
        ''' together.
        ''' </summary>
        Public Sub Defaults()
            TyrsLife = 50
            GFf = 1
            GMf = 1.35
            FatCat_Col = New FatigueCategory.clsFatigueCategory_Collection
        End Sub

        ''' <summary>
        ''' Builds the input rows, returns them and also stores them in UserInput. The keys "Life",
        ''' "GMf" and "GFf" are the ones UserInput_GetFromForm reads back.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As clsUserInputCollection
            UserInput_Setup = New clsUserInputCollection
            Try
                With UserInput_Setup
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc)
                    ' The button row is tagged with CodeName + "EuroCategory", so CodeName must be
                    ' set for the tag to be distinct.
                    .Add("Categories", "Construction Detail Category", "", Units, Unit_None3, "BUTTON", "Categories", , CodeName + "EuroCategory")
                    .Add("Life", "Fatigue Life of Stack in Years", TyrsLife, Units, Unit_Years, "DOUBLE")
                    Dim Desc As String = MultiLine("EN 1993-3-2 Para 9.5 refers GMf to Table 3.1 of EN 1993-1-9: ", "", _
                    "       Assessment Method                Consequence of Failure", _
                    "                                   Low Consequence      High Consequence", _
                    "       ------------------          ---------------      ----------------", _
                    "       Damage Tolerant                  1.00                  1.15", _
                    "       Safe Tolerant                    1.15                  1.35")
                    .Add("GMf", "Partial Safety Factor for Fatigue Strength", GMf, Units, Unit_None2, "DOUBLE", Desc)
                    .Add("GFf", "Partial Safety Factor for Equiv Const Amplitude Stress Range", GFf, Units, Unit_None2, "DOUBLE", "EN 1993-3-2 Para 9.5 recommends a value of 1.0")

                End With
                UserInput = UserInput_Setup
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            Try

                ' Values are read by the keys that UserInput_Setup registered, so that setup must
                ' have filled UserInput first.
                TyrsLife = UserInput.GetValFromDGV("Life", Units, dgv)
                GFf = UserInput.GetValFromDGV("GFf", Units, dgv)
                GMf = UserInput.GetValFromDGV("GMf", Units, dgv)


            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        Friend Sub FileIO(ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal readOrWrite As String)
            ' The same sequence of keys serves reading and writing: life, GMf, GFf, then the
            ' category collection. Reordering these calls breaks reading of files written with the
            ' old order.
            Dim Header As String = "CODES.FATIGUE_EURO."
            Try
                LineIO(objSR, objSW, readOrWrite, Header & "LIFE", TyrsLife, 50)

                LineIO(objSR, objSW, readOrWrite, Header & "GMF", GMf, 1.35)
                LineIO(objSR, objSW, readOrWrite, Header & "GFF", GFf, 1)

                FatCat_Col.FILEIO(objSR, objSW, readOrWrite)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Public Function Ncycles(ByVal _TyrsLife As Double, Optional ByRef Output As clsOutput_Collection = Nothing)
            ' Uses the same arguments as Fatigue, so callers can get the cycle count without
            ' running the full check.
            Dim N As Double = Vortex.Calc_NCycles(0.3, _TyrsLife, "METRIC", Output)
            Return N
        End Function
        ''' <summary>
        ''' Executes the Call to the Eurocodes Subs for Fatigue
        ''' </summary>
        ''' <param name="_FEA">Riser FEA Model</param>
        ''' <param name="_Vortex">Vortex Shedding Inputs</param>
        ''' <param name="LoadColumn">Column associated with the forces</param>
        ''' <param name="PrimaryLoads">Primary Loads associated with the analysis</param>
        ''' <param name="WorstRisStresses">Worst Risers Stresses to be updated with controlling condition from this calculation</param>
        ''' <param name="DynMode_Vortex">Mode shape associated with the vortex shedding frequency</param>
        ''' <param name="Units"></param>
        ''' <param name="TOC"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Fatigue(ByVal _FEA As Meca_RisFEA.clsRisFEA, ByVal _Vortex As Code_Euro.clsVortex_Euro, ByVal LoadColumn As Integer, ByVal PrimaryLoads As clsLoadPrimary_Collection, ByRef WorstRisStresses As clsWorstRisStress_Collection, ByVal DynMode_Vortex As clsDynMode, ByVal Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection
            Dim Output As clsOutput_Collection = New clsOutput_Collection
            Dim Corroded As Boolean = FEA.Config.Corroded
            Dim LoadCase As String = PrimaryLoads(LoadColumn).Desc_Long
            Dim LoadNum As Integer = PrimaryLoads(LoadColumn).Number
            Try
                ' A zero vortex frequency skips the check and returns Nothing, which callers must
                ' handle.
                If DynMode_Vortex.Frequency <> 0 Then

                    Me.FEA = _FEA
                    Me.Vortex = _Vortex

                    Dim DynModes As Meca_FEA.clsDynMode = DynMode_Vortex

                    'Nothing to check here on frequency order of the riser - just take it anyway...

                    Dim CodeCheck As String = "PASS"

                    ' Rebuilding the input rows makes the echoed inputs show the current life and
                    ' safety factors.
                    UserInput_Setup(Units)
                    Output.AddBlank()
                    Output.Add(UserInput.Output("METRIC"))
                    ' Assigning the Double result to a Long rounds it to the nearest whole count.
                    Dim Nc As Long = Vortex.Calc_NCycles(0.3, TyrsLife, "METRIC", Output)
                    Dim m As Double


                    ' Picks the S-N slope from the cycle count: 2E6 cycles gives m = 3, 2E7 gives
                    ' m = 5, and above 1E8 the curve is flat with m = 0.
                    If Nc <= 5000000 Then
                        m = 3
                    ElseIf Nc > 5000000 And Nc <= 100000000 Then
                        m = 5
                    Else
                        m = 0
                    End If
                    Output.Add("m", "Slope of S-N curve per EN 1993-1-9 Figure 7.1", m, "ENGLISH", Unit_Sci3)


                    If m = 0 Then
                        Output.AddLine("           Since N > 1E08 then the S-N curve is flat and m = 0")
                        Output.AddBlank()
                    End If
                    Dim Lambda As Double
                    ' Above 1E8 the count is capped at 1E8 with exponent 1/5. This keeps 1/m from
                    ' dividing by zero and gives 50^0.2 ≈ 2.187.
                    If Nc > 100000000 Then
                        Lambda = (1E+08 / 2000000) ^ (1 / 5) 'Equals 2.186724
                        Output.Add("Lambda", "Equivalence Factor  (N / 2E6)^(1/m) [EN 1993-3-2 9.2] ", Lambda, "ENGLISH", Unit_None3)
                        Output.AddLine("          Since N > 1E8 then use N = 1e8 and m = 5 for Lamda calculation")
                        Output.AddBlank()

                    Else
                        ' For 1E6 cycles, Lambda = 0.5^(1/3) ≈ 0.794; for 2E7 cycles, Lambda =
                        ' 10^(1/5) ≈ 1.585.
                        Lambda = (Nc / 2000000) ^ (1 / m)
                        Output.Add("Lambda", "Equivalence Factor [EN 1993-3-2 9.2] ", Lambda, "ENGLISH", Unit_None3)

                    End If

                    '**************Eurocode Check*****************
                    Dim Height As New ArrayList
                    Dim Bottom As New ArrayList
                    Dim Moment As New ArrayList
                    Dim DSE As New ArrayList
                    Dim DSE2 As New ArrayList
                    Dim DSC As New ArrayList
                    Dim Ratio As New ArrayList
                    Dim tbl As clsTableData

                    ' RisElems, Members and WorstRisStresses are all addressed by the same index
                    ' i, so they must share order and length.
                    For i As Integer = 0 To FEA.RisElems.Count - 1
                        Dim rlm As clsRisElem = FEA.RisElems.Item(i)
                        Dim em As clsMemb = FEA.Members.Item(i)
                        Dim dblEl As Double = rlm.Elev, dblElBot As Double = FEA.RisElems.ElBot(rlm)

                        ' Reads end 2 of the member for the load; the column passed here is one
                        ' past the index used for PrimaryLoads.
                        Dim lbf As clsMembEndForce = FEA.MemberEndForces.GetForces(em.Num, 2, LoadColumn + 1)
                        ' The resultant bending moment combines the two axes as a vector: My = 3
                        ' and Mz = 4 give 5.
                        Dim M_snglVortex = (lbf.My ^ 2 + lbf.Mz ^ 2) ^ 0.5
                        Dim CheckCat As String = "PASS"

                        ' The stress range is twice the bending stress, taking moment over section
                        ' modulus; the /1000 to ksi below shows the result is in psi.
                        Dim snglDSE As Double = 2 * (M_snglVortex / rlm.SecMod(Corroded)) 'In-lbf / in4
                        Dim snglDSE2 = Lambda * snglDSE
                        Dim snglStressCat As Double = FatCat_Col.FindCat(dblEl)
                        ' The category found for this element's elevation is scaled and converted
                        ' into the same English stress unit as snglDSE, so the ratio below has no
                        ' units.
                        Dim snglDSc As Double = snglStressCat * 1000 * Unit_Stress.English_Per_Metric

                        ' With GFf = 1, DSE2 = 10000, DSc = 20000 and GMf = 1.35, the ratio is
                        ' 10000 / 14815 ≈ 0.675.
                        Dim snglRatio As Double = GFf * snglDSE2 / (snglDSc / GMf)
                        ' Any one element over 1 marks the whole load case as FAIL in the header.
                        If snglRatio > 1 Then CodeCheck = "FAIL"

                        ' The parallel lists hold one entry per element, scaled for display. The
                        ' moment in in-lbf is divided by 12000 to give ft-kip, and the stresses
                        ' are divided by 1000 to give ksi.
                        Height.Add(dblEl) 'Elev
                        Bottom.Add(dblElBot) 'Elev
                        Moment.Add(M_snglVortex / 12000) 'ft-kip
                        DSE.Add(snglDSE / 1000) 'ksi
                        DSE2.Add(snglDSE2 / 1000) 'ksi
                        DSC.Add(snglDSc / 1000) 'ksi
                        Ratio.Add(snglRatio)

                        'Identify the controlling condition for this case...
                        Dim WS_Control As New clsWorstRisStress

                        With WS_Control
                            .ElTop = dblEl
                            .ElBot = dblElBot
                            .LoadNum = LoadNum
                            .LoadCase = LoadCase
                            .ControllingCase = "Fatigue due to Vortex Shedding"
                            .Ratio = snglRatio
                        End With

                        ' Hands this element's ratio to its worst-stress record, which decides
                        ' whether fatigue becomes the controlling case there.
                        WorstRisStresses.Item(i).CheckWorst(WS_Control)
                    Next

                    tbl = New clsTableData
                    With tbl
                        ' Each column takes its list in ENGLISH units and converts it to the
                        ' requested Units for display.
                        .Cols.AddCol("Top El", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Height, "ENGLISH", Units)
                        .Cols.AddCol("Bot El", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Bottom, "ENGLISH", Units)
                        .Cols.AddCol("Moment", "", Unit_Moment_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, Moment, "ENGLISH", Units)
                        .Cols.AddCol("DSE", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, DSE, "ENGLISH", Units)
                        .Cols.AddCol("DSE2", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, DSE2, "ENGLISH", Units)
                        .Cols.AddCol("DSc", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, DSC, "ENGLISH", Units)
                        .Cols.AddCol("Ratio", "", Unit_Unity, HorizontalAlignment.Right, HorizontalAlignment.Center, Ratio, "ENGLISH", Units)
                        .SetAll("    Fatigue Stress Load # " & LoadNum.ToString, _
                                "Vortex Shedding Fatigue Analysis for Load # " & LoadNum.ToString & " - " & LoadCase, _
                                "Fatigue Analysis per Eurocode EN 1993-1-9", 4, 85, Font_Normal, Font_Normal, True, False, True, True, False)
                        .AddNote("DSE = 2 x Bending Stress              DSE2  = DSE * Lambda   [EN 1993-3-2 9.1]")

                        .AddNote("DSc = Fatigue Strength Category       Ratio:  GFf*DSE2 / (DSc / GMf) [EN 1993-1-9 8.2]")
                    End With
                    Output.AddBlank()
                    Output.AddTable(tbl)
                    Output.AddBlank()
                    Dim cls1 As New MecaLibrary.MecaOutput.clsOutput_Collection
                    ' The results are wrapped in a new collection so the header with the overall
                    ' PASS or FAIL comes before the inputs and table.
                    cls1.AddHdr("Fatigue Analysis per Eurocode", "Fatigue Analysis per Eurocode", "Ref EN 1993-2 Sect 9.2 and EN 1993-1-9", CodeCheck, HorizontalAlignment.Center)
                    cls1.Add(Output)
                    Return cls1
                Else
                    Return Nothing
                End If


            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' FatCat_Col is shared by reference, so category edits on the clone affect the original.
        ''' FEA, DynMode, Vortex, UserInput and the code names are not copied and keep the new
        ''' instance's values.
        ''' </summary>
        Friend Function Clone() As clsFatigue_Euro
            Clone = New clsFatigue_Euro
            With Clone
                .FatCat_Col = FatCat_Col
                .TyrsLife = TyrsLife
                .GFf = GFf
                .GMf = GMf


            End With
        End Function

    End Class


#End Region
#Region " Seismic Analysis"

    Partial Public Class clsEQ_Euro

        ''' <summary>
        ''' Backing fields for the custom spectrum parameters; the public properties pass values
        ''' through unchanged.
        ''' </summary>
        Private _Custom_S As Double
        Private _Custom_Tb As Double
        Private _Custom_Tc As Double
        Private _Custom_Td As Double


        Public Property CodeName As String

        Public Property CodeDesc As String

        Public Property ag As Double

        Public Property n As Double

        Public Property Custom_S As Double
            Get
                Return _Custom_S
            End Get
            Set(value As Double)
                _Custom_S = value
            End Set
        End Property
        Public Property Custom_Tb As Double
            Get
                Return _Custom_Tb
            End Get
            Set(value As Double)
                _Custom_Tb = value
            End Set
        End Property
        Public Property Custom_Tc As Double
            Get
                Return _Custom_Tc
            End Get
            Set(value As Double)
                _Custom_Tc = value
            End Set
        End Property
        Public Property Custom_Td As Double
            Get
                Return _Custom_Td
            End Get
            Set(value As Double)
                _Custom_Td = value
            End Set
        End Property

        Public Property Ground As String
        Public Property q As Double
        Public Property Importance As String
        Public Property Shape As String
        Public Property Beta As Double


        '3) ' Seismic Forces
        Public Property SeismicLoads As New clsMembJointLoad_Collection

        Public Property UserInput As New clsUserInputCollection

        ''' <summary>
        ''' Defaults does not set Fac_Live or Fac_Oper, so they stay 0 until assigned.
        ''' </summary>
        Public Property Fac_Live As Double

        Public Property Fac_Oper As Double
        Public Sub SetAll(ByVal _q As Double, _
                          ByVal _Importance As Double, _
                          ByVal _Exposure As String, _
                          ByVal _Override_Flex_Criteria As Boolean)
        End Sub

        Public Sub New()
            Defaults()
        End Sub

        ''' <summary>
        ''' Resets the seismic inputs to fixed starting values, with the custom spectrum parameters
        ''' at zero.
        ''' </summary>
        Public Sub Defaults()
            Custom_S = 0
            Custom_Tb = 0
            Custom_Tc = 0
            Custom_Td = 0
            ag = 1
            q = 1
            Importance = "III"
            Ground = "D"
            Shape = Shape_Type1
            Beta = 0.2
            n = 1
        End Sub
    End Class


#End Region
End Module
