Option Strict Off
Option Explicit On

Imports System
Imports System.Math
Imports System.Array

Imports Bluebit.MatrixLibrary
Imports MecaLibrary.General
Imports MecaLibrary.Module_Guys
Imports AppState
Imports ErrorLogging

Namespace BribeLor
Partial Public Module Riser

#Region "clsRiser_Collection (Partial)"
    Partial Public Class clsRiser_Collection
        Inherits CollectionBase

#Region "Solve"

#Region "NonLinear"
        Public Sub Solve_NonLinear(ByRef FEA As MecaLibrary.Meca_RisFEA.clsRisFEA, ByVal LoadsCombo As MecaLibrary.Meca_Loading.clsLoadCombo_Collection, ByVal LoadsPrimary As MecaLibrary.Meca_Loading.clsLoadPrimary_Collection, ByVal IsGuyed As Boolean, ByRef _GuySys As MecaLibrary.Module_Guys.clsGuySys, ByVal LoadSteps As Integer)
            'DESCRIPTION:
            '   This Procedure interates the deflection soultion to get past the P-d problem. Riser deflection is measured at the 
            '   center of the element. Therefore, the deflection changes the geometry of the riser and then adds more deflection....
            '
            'INPUTS:
            '   GuySys

            'Determine the initial tensions to be placed in the FEA
            'Analyze the cables (preload Stage)
            'Loadsteps is intended to be the number of iterations.
            'This subrountine uses the standard Em/L c/s.
            Try

                Dim iter As Integer
                Dim c As Integer
                Dim i As Integer
                Dim k As Integer

                Dim RowIndex As Integer
                Dim JointNum As Integer
                Dim LoadRows As Integer
                Dim CurrentLoadInfo As MecaLibrary.Meca_LoadInfo.clsLoadInfo
                Dim LoadCombo As MecaLibrary.Meca_Loading.clsLoadCombo

                Dim TimeStart As Date
                Dim TimeEnd As Date
                Dim TimeElapsed As TimeSpan

                FEA.GuySys = _GuySys

                Dim JointsBE As MecaLibrary.Meca_FEA.clsJoint_Collection
                Dim JointsDeflected As MecaLibrary.Meca_FEA.clsJoint_Collection
                Dim JointsLast As MecaLibrary.Meca_FEA.clsJoint_Collection
                Dim KGlobInverse As Matrix
                Dim MembEndForces As MecaLibrary.Meca_FEA.clsMembEndForce_Collection
                Dim Deflections As MecaLibrary.Meca_FEA.clsJointDefl_Collection
                Dim Reactions As MecaLibrary.Meca_FEA.clsReactions_Collection
                Dim Loads As Matrix
                Dim LoadsBC As Matrix
                Dim LoadsBCLast As Matrix
                Dim GuyTension As MecaLibrary.Module_Guys.clsGuyTension
                Dim GuyTensionPrimary As Double
                Dim GuyTensionDead As Double
                Dim GuyTensionVar As Double
                Dim ReactionsActual As MecaLibrary.Meca_FEA.clsReactions
                Dim ReactionsPrimary As MecaLibrary.Meca_FEA.clsReactions

                'Initialize Variables
                KGlobInverse = New Matrix(FEA.NEQ(), FEA.NEQ())
                KGlobInverse.Clear()

                JointsBE = FEA.Joints.Clone()

                TimeStart = Date.MinValue
                TimeEnd = Date.MinValue
                TimeElapsed = Nothing

                TimeStart = Date.Now

                ' Load columns line up with FEA.LoadInfo by index. LoadsCombo is looked up through
                ' ComboColIndex, not through c.
                For c = 0 To FEA.Loads.Cols - 1

                    CurrentLoadInfo = FEA.LoadInfo.Item(c)
                    LoadCombo = LoadsCombo(CurrentLoadInfo.ComboColIndex)

                    TimeEnd = Date.Now
                    TimeElapsed = TimeEnd - TimeStart
                    ' The time shown is for the previous combination, because TimeStart is reset
                    ' only after this report. For c = 0 it is close to zero.
                    Call GlobalState.ProgressForm.AddItem("Solving Combination " & c.ToString & _
                                           " (" & CurrentLoadInfo.LoadDesc_Long & ")" & _
                                           ": " & Format(TimeElapsed.TotalSeconds, "0.00") & " Seconds" & _
                                           "")

                    TimeStart = Date.Now

                    'Set Initial Cable Preload Tensions
                    If IsGuyed Then Call FEA.GuySys.Set_Initial_Tensions(CurrentLoadInfo, LoadsCombo, FEA.GuyTensions)

                    'Set the Dimensions of the arrays
                    LoadRows = FEA.Loads.Rows
                    Loads = New Matrix(FEA.Loads.Rows, 1)
                    LoadsBC = New Matrix(FEA.Loads.Rows, 1)
                    LoadsBCLast = New Matrix(FEA.Loads.Rows, 1)

                    'Set the loads at the correct scale
                    Loads = FEA.Loads.ColVector(c)
                    ' Each step applies an equal share of the combination, e.g. with LoadSteps = 4
                    ' every step applies 0.25 of the column. LoadSteps must be 1 or more, since
                    ' with 0 the step loop never runs.
                    Loads = Loads.Times(1 / LoadSteps)

                    'Loop through the number of steps to break the load into

                    'STEP 1 - Solve for deflection (Apply the Scaled Load and Required Pre-Stresses)
                    'Apply the cable preload forces to this condition

                    JointsLast = JointsBE.Clone

                    'Redimension member end forces collection to hold all iterations for this combination
                    MembEndForces = New MecaLibrary.Meca_FEA.clsMembEndForce_Collection
                    ' New collections for each combination keep one combination's iterations out
                    ' of the next one's sums.
                    Deflections = New MecaLibrary.Meca_FEA.clsJointDefl_Collection
                    Reactions = New MecaLibrary.Meca_FEA.clsReactions_Collection

                    For iter = 1 To LoadSteps

                        Debug.Print("RI20nL1: " & Format(iter, "00"))

                        ' LoadsBCLast restarts from the bare increment every step, so the cable
                        ' preload added below is part of the first step only and is not repeated
                        ' in later steps.
                        LoadsBCLast = Loads.Clone

                        ' Each step rebuilds the deflected geometry from the undeflected joints,
                        ' not from the previous step's joints, using the deflections recorded so
                        ' far for this combination, so deflection is never applied twice.
                        JointsDeflected = JointsBE.Clone

                        'Set the jointsdeflected from Jointslast, need to determine the deflection scalars to apply to the loads to the jointsdeflected

                        FEA.Joints = JointsDeflected.Joints_Deflected(Deflections, CurrentLoadInfo.LoadNum).Clone

                        'Update the geometry
                        Call FEA.Members.CalcGeometry(FEA.Joints)

                        ' Preload forces go into the first increment only; adding them on every
                        ' step would apply the guy pre-stress LoadSteps times.
                        If iter = 1 And IsGuyed Then
                            'Set the Cable Pre-Stresses
                            Call FEA.Apply_Cable_Preload_Forces(CurrentLoadInfo.LoadNum, LoadsBCLast)
                        End If

                        'Set the member properties for the new tensions
                        If IsGuyed Then Call _GuySys.GuySets.Set_Guy_Memb_Props(FEA.Members, CurrentLoadInfo.LoadNum, FEA.GuyTensions)


                        Dim JointLoads As devDept.Geometry.Matrix = New devDept.Geometry.Matrix
                        Dim MembLoads As devDept.Geometry.Matrix = New devDept.Geometry.Matrix

                        'Terminate the Loads and formulate the stiffness matrix
                        LoadsBC = LoadsBCLast.Clone
                        ' Setup_Matricies gets its own clone, so LoadsBCLast still holds this
                        ' step's increment plus preload for the force and reaction recovery below.
                        Call FEA.Setup_Matricies(LoadsBC)

                        'Solve for deflections
                        FEA.Defl.Resize(FEA.NEQ(), 1)
                        FEA.Defl.Clear()
                        KGlobInverse.Clear()

                        ' The inverse is rebuilt every step because the geometry and the guy
                        ' member properties change between steps.
                        KGlobInverse = FEA.KGlobBC.Inverse()

                        ' The product of the NEQ x NEQ inverse and the NEQ x 1 load column gives
                        ' one deflection per equation row for this step.
                        FEA.Defl = CType(devDept.Geometry.Matrix.Multiply(CType(KGlobInverse, Double(,)), CType(LoadsBC, Double(,))), Matrix)

                        For i = 0 To FEA.Joints.Count - 1

                            ' RowIndex is the first equation row of joint i; its six degrees of
                            ' freedom sit on consecutive rows, e.g. RowIndex 12 gives rows 12 to
                            ' 17 for k = 1 to 6.
                            RowIndex = FEA.MatrixRow(i, CStr(1))
                            JointNum = FEA.Joints.Item(i).Num

                            For k = 1 To 6

                                'The Restrained Joint being analyzed for deflection was not collapsing on its reaction. Therefore, was overwriting the deflection value.
                                'Update: Want to show any restraint values set to nonzero in the JointDeflect Collection
                                Call Deflections.Add(JointNum, k, CurrentLoadInfo.LoadNum, iter, FEA.Defl.Item(RowIndex + (k - 1), 0))

                            Next k

                        Next i

                        'Calculate the newly deflected member end forces and reactions
                        Call FEA.Calc_MembForces_Reactions(MembEndForces, Reactions, LoadsBCLast, iter, CurrentLoadInfo.LoadNum)

                        'Calculate the New Cable Tensions under the new loadings
                        Call FEA.GuySys.Calc_New_Tensions(CurrentLoadInfo.LoadNum, MembEndForces, FEA.Joints, FEA.GuyTensions, CurrentLoadInfo.PrimaryLoad)

                    Next iter

                    'Add the Final Defl, F/E c/o and Reactions
                    Call FEA.MemberEndForces.Add(MembEndForces.Add_All_Iterations(CurrentLoadInfo.LoadNum), 0)

                    'Perform sign convention corrections at all restraints
                    Call FEA.Flip_All_Signs(Reactions)
                    ' Signs are flipped before the iterations are summed and stored, so stored
                    ' reactions follow the restraint sign convention. The summed results go under
                    ' index 0, which is the index step 2 reads back.
                    Call FEA.Reactions.Add(Reactions.Add_All_Iterations(CurrentLoadInfo.LoadNum), 0)

                    Call FEA.JointDefl.Add(Deflections.Add_All_Iterations(CurrentLoadInfo.LoadNum), 0)

                    'Move back to the unloaded/undeflected geometry
                    FEA.Joints = JointsBE.Clone()

                Next

                'Determine the Number of the "Pre-Stress" load combination
                If IsGuyed Then

                    ' Step 2 runs only after every combination is solved, because it needs the
                    ' pre-stress combination's reactions and last tensions, whatever column that
                    ' combination is in. A primary load of type "Pre-Stress" must exist for this
                    ' lookup.
                    Dim PreStrLoadNum As Integer = LoadsPrimary.Find_LoadType("Pre-Stress").Number

                    'STEP 2
                    'FIND THE CHANGE IN CABLE TENSIONS FROM THE "PRE-STRESS" COMBO TO THE PRE-STRESS + ERECT CONDITIONS
                    For Each LoadsInfoItem As MecaLibrary.Meca_LoadInfo.clsLoadInfo In FEA.LoadInfo

                        Dim RemovePreStress As Boolean = True
                        ' DeltaLeftDueToP is 1.0 on every path, so the full pre-stress tension is
                        ' taken off.
                        Dim DeltaLeftDueToP As Double = 1.0#

                        If LoadsInfoItem.LoadNum = PreStrLoadNum Then
                            ' ignore the prestress loadcombo because it is already initially determined
                            RemovePreStress = False
                            DeltaLeftDueToP = 1.0#
                        End If

                        ' Only primary loads other than the pre-stress case get the pre-stress
                        ' removed. The pre-stress case itself is never rewritten here, so its
                        ' tensions stay as solved while the others are read against it.
                        If Not LoadsInfoItem.PrimaryLoad Then RemovePreStress = False

                        If RemovePreStress Then
                            'REMOVE THE PRIMARY LOAD EFFECTS FROM THE REACTIONS
                            'ONLY WANT THE GUY REACTIONS FOR SUBTRACTION
                            'the "ReactionsPrimary" should only contain the reactions for the pre-stress load case.

                            Dim JointRest As MecaLibrary.Meca_FEA.clsJointRestraint
                            For Each JointRest In FEA.Restraints

                                ' Both lookups use index 0, where the summed reactions were stored
                                ' after the step loop.
                                ReactionsPrimary = FEA.Reactions.Find_Reactions(JointRest.JointNum, PreStrLoadNum, 0)
                                ReactionsActual = FEA.Reactions.Find_Reactions(JointRest.JointNum, LoadsInfoItem.LoadNum, 0)
                                ReactionsActual.Subtract(ReactionsPrimary)

                                Select Case LoadsInfoItem.LoadDesc_Long


                                    Case CONST_LoadDesc_COMBO_Sec_Cust, CONST_LoadDesc_COMBO_sec_DL, CONST_LoadDesc_COMBO_sec_Wi_Ice, CONST_LoadDesc_COMBO_sec_GO, _
                                         CONST_LoadDesc_COMBO_sec_LL, CONST_LoadDesc_COMBO_sec_REF

                                        'ONLY WANT THE DELTA GUY AND DELTA MEMB REACTIONS FOR SUM.

                                    Case Else

                                End Select

                            Next

                            For Set_Num = 0 To FEA.GuySys.GuySets.Count - 1   'Set #
                                For Guy_ID = 0 To FEA.GuySys.GuysPerSet - 1  'Guy # (Only 1 at the Riser sets level - diff at MS level)

                                    ' The combination's tension is read before the change is
                                    ' added, so the subtraction uses the solved value and not an
                                    ' earlier result of this loop.
                                    GuyTension = FEA.GuyTensions.LastIteration(Set_Num, Guy_ID, LoadsInfoItem.LoadNum)

                                    GuyTensionPrimary = GuyTension.Tension

                                    GuyTensionDead = DeltaLeftDueToP * FEA.GuyTensions.LastIteration(Set_Num, Guy_ID, PreStrLoadNum).Tension
                                    ' The tension change is taken from the pre-stress state, e.g.
                                    ' a last tension of 12.5 against a pre-stress tension of 10.0
                                    ' gives 2.5.
                                    GuyTensionVar = GuyTensionPrimary - GuyTensionDead

                                    FEA.GuyTensions.Add(Set_Num, Guy_ID, LoadsInfoItem.LoadNum, _
                                            GuyTensionVar, GuyTension.ActualLength)
                                Next

                            Next

                        ElseIf LoadsInfoItem.PrimaryLoad Then

                        End If

                    Next

                End If

                'Free Memory
                MembEndForces = Nothing
                Deflections = Nothing
                Reactions = Nothing
                KGlobInverse = Nothing
                JointsBE = Nothing
                GuyTension = Nothing
                ReactionsActual = Nothing
                ReactionsPrimary = Nothing

            Catch ex As Exception
                ' When error reporting is off the exception propagates. Otherwise it is logged,
                ' autosave is turned off and the sub returns normally with whatever results were
                ' stored before the failure.
                If Not GlobalState.ShowErrors Then Throw ex
                Call ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try

        End Sub

#End Region

        ''' <summary>
        ''' This variant builds geometry from JointsLast without calling CalcGeometry, passes no
        ''' iteration number to Deflections.AddTo, and stores results under the combination's
        ''' LoadNum rather than summing iterations under index 0.
        ''' </summary>
        Public Sub Solve_NonLinear1(ByRef FEA As MecaLibrary.Meca_RisFEA.clsRisFEA, ByVal LoadsCombo As MecaLibrary.Meca_Loading.clsLoadCombo_Collection, ByVal LoadsPrimary As MecaLibrary.Meca_Loading.clsLoadPrimary_Collection, ByVal IsGuyed As Boolean, ByRef _GuySys As MecaLibrary.Module_Guys.clsGuySys, ByVal LoadSteps As Integer)
            'Subrountine takes the FE Model of the Monopole and determines the reactions and element forces
            'Inputs:
            '   FE Model
            'Outputs:
            '   JointDeflections
            '   Joint Reactions
            '   Element End Forces
            'Determine the initial tensions to be placed in the FEA
            'Analyze the cables (preload Stage)
            'This subrountine uses the standard Em/L c/s.
            'Loadsteps is the desired number of iterations.
            Try

                Dim iter As Integer
                Dim c As Integer
                Dim i As Integer
                Dim k As Integer

                Dim RowIndex As Integer
                Dim JointNum As Integer
                Dim LoadRows As Integer
                Dim CurrentLoadInfo As MecaLibrary.Meca_LoadInfo.clsLoadInfo
                Dim LoadCombo As MecaLibrary.Meca_Loading.clsLoadCombo

                Dim TimeStart As Date
                Dim TimeEnd As Date
                Dim TimeElapsed As TimeSpan

                FEA.GuySys = _GuySys

                Dim JointsBE As MecaLibrary.Meca_FEA.clsJoint_Collection
                Dim JointsLast As MecaLibrary.Meca_FEA.clsJoint_Collection
                Dim KGlobInverse As Matrix
                Dim MembEndForces As MecaLibrary.Meca_FEA.clsMembEndForce_Collection
                Dim Deflections As MecaLibrary.Meca_FEA.clsJointDefl_Collection
                Dim Reactions As MecaLibrary.Meca_FEA.clsReactions_Collection
                Dim Loads As Matrix
                Dim LoadsBC As Matrix
                Dim LoadsBCLast As Matrix
                Dim GuyTension As MecaLibrary.Module_Guys.clsGuyTension
                Dim GuyTensionPrimary As Double
                Dim GuyTensionDead As Double
                Dim GuyTensionVar As Double
                Dim ReactionsActual As MecaLibrary.Meca_FEA.clsReactions
                Dim ReactionsPrimary As MecaLibrary.Meca_FEA.clsReactions

                'Initialize Variables
                KGlobInverse = New Matrix(FEA.NEQ(), FEA.NEQ())
                KGlobInverse.Clear()

                JointsBE = FEA.Joints.Clone()

                TimeStart = Date.MinValue
                TimeEnd = Date.MinValue
                TimeElapsed = Nothing

                TimeStart = Date.Now

                For c = 0 To FEA.Loads.Cols - 1

                    CurrentLoadInfo = FEA.LoadInfo.Item(c)
                    LoadCombo = LoadsCombo(CurrentLoadInfo.ComboColIndex)

                    TimeEnd = Date.Now
                    TimeElapsed = TimeEnd - TimeStart
                    Call GlobalState.ProgressForm.AddItem("Solving Combination " & c.ToString & _
                                           " (" & CurrentLoadInfo.LoadDesc_Long & ")" & _
                                           ": " & Format(TimeElapsed.TotalSeconds, "0.00") & " Seconds" & _
                                           "")

                    TimeStart = Date.Now

                    'STEP 1
                    'Set Initial Cable Preload Tensions
                    If IsGuyed Then Call FEA.GuySys.Set_Initial_Tensions(CurrentLoadInfo, LoadsCombo, FEA.GuyTensions)

                    'Set the Dimensions of the arrays
                    LoadRows = FEA.Loads.Rows
                    Loads = New Matrix(FEA.Loads.Rows, 1)
                    LoadsBC = New Matrix(FEA.Loads.Rows, 1)
                    LoadsBCLast = New Matrix(FEA.Loads.Rows, 1)

                    'Set the loads at the correct scale
                    Loads = FEA.Loads.ColVector(c)
                    Loads = Loads.Times(1 / LoadSteps)

                    'Loop through the number of steps to break the load into

                    'STEP 1 - Solve for deflection (Apply the Scaled Load and Required Pre-Stresses)
                    'Apply the cable preload forces to this condition

                    JointsLast = JointsBE.Clone

                    'Redimension member end forces collection to hold all iterations for this combination
                    MembEndForces = New MecaLibrary.Meca_FEA.clsMembEndForce_Collection
                    Deflections = New MecaLibrary.Meca_FEA.clsJointDefl_Collection
                    Reactions = New MecaLibrary.Meca_FEA.clsReactions_Collection

                    For iter = 1 To LoadSteps

                        LoadsBCLast = Loads.Clone

                        'Set the deflected joints from Jointslast, need to determine the deflection scalars to apply to the loads to the deflected joints

                        FEA.Joints = JointsLast.Joints_Deflected(Deflections, CurrentLoadInfo.LoadNum).Clone

                        ' Preload forces go into the first increment only, since LoadsBCLast
                        ' restarts from the bare increment every step.
                        If iter = 1 And IsGuyed Then
                            'Set the Cable Pre-Stresses
                            Call FEA.Apply_Cable_Preload_Forces(CurrentLoadInfo.LoadNum, LoadsBCLast)
                        End If

                        'Set the member properties for the new tensions
                        If IsGuyed Then Call _GuySys.GuySets.Set_Guy_Memb_Props(FEA.Members, CurrentLoadInfo.LoadNum, FEA.GuyTensions)


                        Dim JointLoads As devDept.Geometry.Matrix = New devDept.Geometry.Matrix
                        Dim MembLoads As devDept.Geometry.Matrix = New devDept.Geometry.Matrix

                        'Terminate the Loads and formulate the stiffness matrix
                        LoadsBC = LoadsBCLast.Clone
                        ' Setup_Matricies gets its own clone, so LoadsBCLast is kept for the force
                        ' and reaction recovery below.
                        Call FEA.Setup_Matricies(LoadsBC)

                        'Solve for deflections
                        FEA.Defl.Resize(FEA.NEQ(), 1)
                        FEA.Defl.Clear()
                        KGlobInverse.Clear()

                        ' The inverse is rebuilt every step because the guy member properties are
                        ' reset for the new tensions.
                        KGlobInverse = FEA.KGlobBC.Inverse()

                        FEA.Defl = CType(devDept.Geometry.Matrix.Multiply(CType(KGlobInverse, Double(,)), CType(LoadsBC, Double(,))), Matrix)

                        For i = 0 To FEA.Joints.Count - 1

                            ' The six degrees of freedom of joint i sit on consecutive rows
                            ' starting at RowIndex.
                            RowIndex = FEA.MatrixRow(i, CStr(1))
                            JointNum = FEA.Joints.Item(i).Num

                            For k = 1 To 6

                                'The Restrained Joint being analyzed for deflection was not collapsing on its reaction. Therefore, was overwriting the deflection value.
                                'Update: Want to show any restraint values set to nonzero in the JointDeflect Collection
                                Call Deflections.AddTo(JointNum, k, CurrentLoadInfo.LoadNum, FEA.Defl(RowIndex + (k - 1), 0))

                            Next k

                        Next i

                        'Calculate the newly deflected member end forces and reactions
                        'No need to store the iterations above... each iteration holds a superposition of the previous loadings.
                        Call FEA.Calc_MembForces_Reactions1(MembEndForces, Reactions, LoadsBCLast, iter, CurrentLoadInfo.LoadNum)

                        'Calculate the New Cable Tensions under the new loadings
                        Call FEA.GuySys.Calc_New_Tensions(CurrentLoadInfo.LoadNum, MembEndForces, FEA.Joints, FEA.GuyTensions, CurrentLoadInfo.PrimaryLoad)

                    Next

                    'Add the Final Defl, F/E c/o and Reactions

                    'Need to get rid of the appended iteration value
                    '   the columns have the proper scale for the entire loading combination

                    Call FEA.MemberEndForces.Add(MembEndForces, CurrentLoadInfo.LoadNum)

                    'Perform sign convention corrections at all restraints
                    Call FEA.Flip_All_Signs(Reactions)
                    ' Reactions and deflections are stored under the combination's LoadNum, with
                    ' the signs flipped before storing.
                    Call FEA.Reactions.Add(Reactions, CurrentLoadInfo.LoadNum)
                    Call FEA.JointDefl.Add(Deflections, CurrentLoadInfo.LoadNum)

                    'To prevent literal jumping, move back to the unloaded/undeflected geometry.
                    '   This is needed to make sure small loads are not large enough to throw us into a completely new buckling mode
                    '   even when the previous solution was with the structure being near taut
                    FEA.Joints = JointsBE.Clone()

                Next

                'Determine the Number of the "Pre-Stress" load combination
                If IsGuyed Then

                    Dim PreStrLoadNum As Integer = LoadsPrimary.Find_LoadType("Pre-Stress").Number

                    'STEP 2
                    'FIND THE CHANGE IN CABLE TENSIONS FROM THE "PRE-STRESS" COMBO TO THE PRE-STRESS + ERECT CONDITIONS
                    For Each LoadsInfoItem As MecaLibrary.Meca_LoadInfo.clsLoadInfo In FEA.LoadInfo

                        Dim RemovePreStress As Boolean = True
                        Dim DeltaLeftDueToP As Double = 1.0#

                        If LoadsInfoItem.LoadNum = PreStrLoadNum Then
                            ' ignore the prestress loadcombo because it is already initially determined
                            RemovePreStress = False
                            DeltaLeftDueToP = 1.0#
                        End If

                        If Not LoadsInfoItem.PrimaryLoad Then RemovePreStress = False

                        If RemovePreStress Then
                            'REMOVE THE PRIMARY LOAD EFFECTS FROM THE REACTIONS
                            'ONLY WANT THE GUY REACTIONS FOR SUBTRACTION
                            'the "ReactionsPrimary" should only contain the reactions for the pre-stress load case.

                            Dim JointRest As MecaLibrary.Meca_FEA.clsJointRestraint
                            For Each JointRest In FEA.Restraints

                                ReactionsPrimary = FEA.Reactions.Find_Reactions(JointRest.JointNum, PreStrLoadNum, 0)
                                ReactionsActual = FEA.Reactions.Find_Reactions(JointRest.JointNum, LoadsInfoItem.LoadNum, 0)
                                ReactionsActual.Subtract(ReactionsPrimary)

                            Next

                            For Set_Num = 0 To FEA.GuySys.GuySets.Count - 1   'Set #
                                For Guy_ID = 0 To FEA.GuySys.GuysPerSet - 1  'Guy # (Only 1 at the Riser sets level - diff at MS level)

                                    GuyTension = FEA.GuyTensions.LastIteration(Set_Num, Guy_ID, LoadsInfoItem.LoadNum)

                                    GuyTensionPrimary = GuyTension.Tension

                                    GuyTensionDead = DeltaLeftDueToP * FEA.GuyTensions.LastIteration(Set_Num, Guy_ID, PreStrLoadNum).Tension
                                    GuyTensionVar = GuyTensionPrimary - GuyTensionDead

                                    FEA.GuyTensions.Add(Set_Num, Guy_ID, LoadsInfoItem.LoadNum, _
                                            GuyTensionVar, GuyTension.ActualLength)
                                Next

                            Next

                        ElseIf LoadsInfoItem.PrimaryLoad Then

                        End If

                    Next

                End If

                MembEndForces = Nothing
                Deflections = Nothing
                Reactions = Nothing
                KGlobInverse = Nothing
                JointsBE = Nothing

                GuyTension = Nothing
                ReactionsActual = Nothing
                ReactionsPrimary = Nothing

            Catch ex As Exception
                ' When error reporting is off the exception propagates. Otherwise it is logged,
                ' autosave is turned off and the sub returns normally with whatever results were
                ' stored before the failure.
                If Not GlobalState.ShowErrors Then Throw ex
                Call ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try

        End Sub

#Region "Linear Solve"

        ''' <summary>
        ''' LINEAR SOLVE
        ''' </summary>
        ''' <param name="FEA">FEA Model</param>
        ''' <remarks>Sub solves the static FE model for deflections</remarks>
        Public Sub Solve_Linear(ByRef FEA As MecaLibrary.Meca_RisFEA.clsRisFEA)

            ' The linear solve needs no load steps. One inverse serves every load column because
            ' the geometry never changes, and the deflection matrix is NEQ rows by one column per
            ' load.
            Try

                Dim KGlobInverse As Matrix
                Dim DeflCol As Integer
                Dim LoadColNum As Integer
                Dim RowIndex As Integer
                Dim JointNum As Integer

                KGlobInverse = New Matrix(FEA.NEQ(), FEA.NEQ())

                'Set the Dimensions of the arrays
                FEA.LoadsBC = FEA.Loads.Clone()

                'Terminate the Loads and formulate the stiffness matrix
                Call FEA.Setup_Matricies(FEA.LoadsBC)
                KGlobInverse.Clear()

                'Solve for deflections
                FEA.Defl.Resize(FEA.NEQ(), FEA.Loads.Cols)
                FEA.Defl.Clear()

                KGlobInverse = FEA.KGlobBC.Inverse()

                'Find Deflection Via Stiffness
                FEA.Defl = CType(devDept.Geometry.Matrix.Multiply(CType(KGlobInverse, Double(,)), CType(FEA.LoadsBC, Double(,))), Matrix)

                ' JointDefl is cleared first so a repeated linear solve does not keep entries from
                ' the previous run.
                FEA.JointDefl.Clear()

                'Store the deflections in a form that can be saved in a matrix in the clsJointDefl object
                For DeflCol = 0 To FEA.Loads.Cols - 1

                    Call GlobalState.ProgressForm.AddItem("Solve Loads: " & (DeflCol + 1).ToString & " of " & FEA.Loads.Cols.ToString)

                    ' Load numbers are one-based here, so column 0 is stored as load 1. Iteration
                    ' 0 marks the single linear pass.
                    LoadColNum = DeflCol + 1

                    For i = 0 To FEA.Joints.Count - 1

                        ' The six degrees of freedom of joint i sit on consecutive rows starting
                        ' at RowIndex.
                        RowIndex = FEA.MatrixRow(i, CStr(1))
                        JointNum = FEA.Joints.Item(i).Num

                        For k = 1 To 6

                            'set to itter of 0 so that the P-d problem does not need to be solved.
                            'Update: Want to show any restraint values set to nonzero in the JointDeflect Collection
                            Call FEA.JointDefl.Add(JointNum, k, LoadColNum, 0, FEA.Defl.Item(RowIndex + (k - 1), DeflCol))

                        Next k

                    Next i

                Next DeflCol

                'Calculate Final Member End Forces
                Call FEA.Calc_MembForces_Reactions(FEA.MemberEndForces, FEA.Reactions, FEA.Loads.Clone(), 0, 0)

                'Perform sign convention corrections at all restraints
                Call FEA.Flip_All_Signs(FEA.Reactions)

            Catch ex As Exception
                ' When error reporting is off the exception propagates. Otherwise it is logged,
                ' autosave is turned off and the sub returns normally.
                If Not GlobalState.ShowErrors Then Throw ex
                Call ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try

        End Sub

#End Region


#End Region

    End Class


#End Region

End Module


End Namespace
