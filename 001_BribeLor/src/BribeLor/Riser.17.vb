' Builds finite-element models of the risers held in this collection, either one model per load
' configuration (FEA_Setup_Col) or a single model for one configuration (FEA_Setup). For each
' riser, the steps run in this order: generate joints and members, compute member geometry from
' the joints, give guy members properties from the guy tensions, add restraints, then convert
' riser masses to member/joint loads and apply them. Geometry is computed before any later step
' reads the model. A lift object switches the setup to a lift analysis. On an exception, the error
' is rethrown unless GlobalState.ShowErrors is set; otherwise it is logged, autosave is turned
' off, and whatever was built so far is returned.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports adIntegrals = devDept.Geometry.Integrals
Imports adGeoCurve2D = devDept.Geometry.Curve2D
Imports adGeoCurve3D = devDept.Geometry.Curve3D
Imports adVector2 = devDept.Geometry.Vector2
Imports adVector3 = devDept.Geometry.Vector3
Imports adPoint3 = devDept.Geometry.Point3
Imports adPoint2 = devDept.Geometry.Point2
Imports devDept.Geometry
Imports MecaLibrary
Imports IxmeTo
Imports AppState
Imports ErrorLogging

Namespace BribeLor
Partial Public Module Riser
    Partial Public Class clsRiser_Collection
        Inherits CollectionBase
#Region "Properties"
#End Region
#Region "Methods"
#Region "Arrays"
#Region "FEA"
        ''' <summary>
        ''' Returns the models built for every configuration in Configs. Each configuration starts a
        ''' fresh clsRisFEA, and every riser in the list is built into it. When Lift is supplied,
        ''' guys are left out, restraints go on the lift points instead of the supports, and top
        ''' mass offsets are included in the mass loads.
        ''' </summary>
        Public Function FEA_Setup_Col(ByVal Configs As Meca_FEA.clsConfig_Collection,
                                      ByVal NatFreqAnalysis As Boolean,
                                      ByVal NonLinearAnalisis As Boolean,
                                      Optional ByVal JointStartNum As Integer = 1,
                                      Optional ByVal MembStartNum As Integer = 1,
                                      Optional ByVal Lift As Module_Lift.clsLift = Nothing) As Meca_RisFEA.clsRisFEA_Collection
            '   Purpose:    To Setup the FEA Model with joints and members.
            '   Outputs:    Joints and Members
            Dim FeaCol As New Meca_RisFEA.clsRisFEA_Collection

            ' Any failure during setup jumps to the handler below, so the collection may hold only
            ' the models completed before the error.
            Try

                Dim Config As Meca_FEA.clsConfig
                Dim FeaModel As Meca_RisFEA.clsRisFEA
                ' An empty Configs collection skips the loop and returns an empty collection.
                For CountConfig As Integer = 0 To Configs.Count - 1
                    ' A new model per configuration keeps joints, members, restraints and masses
                    ' from one configuration out of the next.
                    FeaModel = New Meca_RisFEA.clsRisFEA
                    Config = Configs.Item(CountConfig)
                    With Config
                        ' The corroded/hot state and riser angle are read once and passed to the
                        ' joint and member generator for every riser.
                        Dim Corroded As Boolean = Config.Corroded
                        Dim Hot As Boolean = Config.Hot
                        Dim RiserAngle As Double = Config.RiserAngle
                        FeaModel.Config = Config
                        'SetupJointsMembers_Riser
                        'SetupJointsMembers_Guys - guys not included in lift analysis
                        For Each Riser As clsRiser In Me.List
                            With Riser
                                ' Adds this riser's joints and members to the model's own
                                ' collections, so everything after this call works on that
                                ' geometry; Lift is passed through to the generator.
                                Call .SetupJointsMembers_Riser(.RisElems, FeaModel.Joints, FeaModel.Members, Corroded, Hot, RiserAngle, 1,
                                                               1, 0, 0, 0, Lift)
                                ' IsGuyed is called without the With target's dot, so it is not
                                ' the riser's own member; guy joints and members are skipped
                                ' whenever a Lift is given.
                                If IsGuyed() And Lift Is Nothing Then
                                    Call .SetupJointsMembers_Guys(.Diameters, FeaModel.Joints, FeaModel.Members, Config.Hot, FeaModel.GuyTensions, 0, 0, 0)
                                End If
                            End With

                            'CalcGeometry
                            FeaModel.Members.CalcGeometry(FeaModel.Joints)
                            ' Guy pre-stress is set up only after CalcGeometry, because the zero
                            ' load vector is sized from FeaModel.NEQ of the finished model.
                            With Riser
                                If IsGuyed() And Lift Is Nothing Then
                                    Dim RisLoads As New Meca_Loading.clsLoadPrimary_Collection
                                    Dim VecLoads As New Bluebit.MatrixLibrary.Vector
                                    Call VecLoads.Resize(FeaModel.NEQ)
                                    Dim GuyLoadInfo As New Meca_LoadInfo.clsLoadInfo
                                    ' Hot configurations use the "Guys" load case name and cold
                                    ' ones "GuyCld"; the same name is given to the load and to
                                    ' GuyLoadInfo.
                                    If Config.Hot Then
                                        Call RisLoads.Add("Guys", "Pre-Stress", "Guys", VecLoads, Nothing)
                                        Call GuyLoadInfo.SetAll(0, "Guys", "Guys", Config.Direction, 0, 0, True)
                                    Else
                                        Call RisLoads.Add("GuyCld", "PS - Cold Cl", "GuyCld", VecLoads, Nothing)
                                        Call GuyLoadInfo.SetAll(0, "GuyCld", "GuyCld", Config.Direction, 0, 0, True)
                                    End If
                                    ' Initial tensions are written into FeaModel.GuyTensions
                                    ' first, because the next two calls read that array to set the
                                    ' guy and dummy member properties.
                                    Call .Guys.Set_Initial_Tensions(GuyLoadInfo, Nothing, FeaModel.GuyTensions)
                                    Call .Guys.GuySets.Set_Guy_Memb_Props(FeaModel.Members, 0, FeaModel.GuyTensions)
                                    Call .Guys.GuySets.Set_Dummy_Memb_Props(FeaModel.Members, 0, FeaModel.GuyTensions)
                                End If
                            End With

                            'Restraints
                            Call FeaModel.Restraints.Clear()
                            ' Restraints are cleared inside the riser loop, so the restraints left
                            ' in the model are those added for the last riser processed. Without a
                            ' Lift, supports give the restraints.
                            If Lift Is Nothing Then
                                For Each Support As Module_Support.clsSupport In Riser.RisSupports
                                    With Support
                                        ' Supports are looked up at (0, Elev, 0), on the Y axis
                                        ' through the origin. Each nonzero support component
                                        ' restrains that degree of freedom; for example, Fx = 0
                                        ' and Fy = 5 restrain Y but leave X free.
                                        Dim JointNum As Integer = FeaModel.Joints.FindJointNum(0, .Elev, 0)
                                        Dim JointIndex As Integer = FeaModel.Joints.FindIndex(JointNum)
                                        Call FeaModel.Restraints.Add(JointNum, Support.Desc,
                                                                   .Fx <> 0, .Fy <> 0, .Fz <> 0,
                                                                   .Mx <> 0, .My <> 0, .Mz <> 0)
                                    End With
                                Next Support
                                ' Each guy's anchor joint is fixed unless a support already
                                ' restrains it. For example, GuySet 1 and GuyInSet 2 give the
                                ' label "GuySet 2 Jt 3".
                                If Riser.Guys.NumGuys > 0 Then
                                    For GuySet As Integer = 0 To Riser.Guys.NumGuys - 1
                                        With Riser.Guys.GuySets(GuySet)
                                            For GuyInSet As Integer = 0 To Riser.Guys.GuysPerSet - 1
                                                Dim JointNum As Integer = .JointNum_DM(GuyInSet)
                                                If Not (FeaModel.Restraints.FindJtNum(JointNum)) Then
                                                    Call FeaModel.Restraints.AddFixed(JointNum, "GuySet " & StrInt(GuySet + 1) & " Jt " & StrInt(GuyInSet + 1))
                                                End If
                                            Next GuyInSet
                                        End With
                                    Next GuySet
                                End If

                                ' Missing supports only raise a message; setup continues and the
                                ' unrestrained model is still returned.
                                If FeaModel.Restraints.Count = 0 Then
                                    MsgBox("Supports are not set.")
                                End If
                            Else
                                ' The upper lift point lies at radius LiftUpr along the riser
                                ' angle in the X-Y plane. For example, a radius of 10 at 90
                                ' degrees gives X ≈ 0 and Y = 10, and at 0 degrees gives X = 10
                                ' and Y = 0.
                                Dim Radius As Double = Lift.LiftUpr
                                Dim X As Double = Radius * Math.Cos(MecaFunctions.DegToRad(RiserAngle))
                                Dim Y As Double = Radius * Math.Sin(MecaFunctions.DegToRad(RiserAngle))
                                Dim JntNumOS2 As Integer = FeaModel.Joints.FindJointNum(X, Y, 0)
                                Dim JntIndOS2 As Integer = FeaModel.Joints.FindIndex(JntNumOS2)
                                ' Below 90 degrees the riser hangs on two points. The upper one
                                ' restrains the three translations and X rotation; the lower one
                                ' restrains only Y. At 90 degrees or more, the upper point alone
                                ' is fully fixed.
                                If FeaModel.Config.RiserAngle < 90 Then
                                    Radius = Lift.LiftLwr
                                    Dim X2 As Double = Radius * Math.Cos(MecaFunctions.DegToRad(RiserAngle))
                                    Dim Y2 As Double = Radius * Math.Sin(MecaFunctions.DegToRad(RiserAngle))
                                    Dim JntNumOS1 As Integer
                                    ' With a positive lower offset, the last joint in the model's
                                    ' joint collection is used instead of a coordinate search.
                                    If Lift.LwrRadOffset <= 0 Then
                                        JntNumOS1 = FeaModel.Joints.FindJointNum(X2, Y2, 0)
                                    Else
                                        JntNumOS1 = FeaModel.Joints(FeaModel.Joints.Count - 1).Num
                                    End If


                                    Call FeaModel.Restraints.Add(JntNumOS2, "Lift Upper", True, True, True, True, False, False)
                                    Call FeaModel.Restraints.Add(JntNumOS1, "Lift Lower", False, True, False, False, False, False)
                                Else
                                    Call FeaModel.Restraints.Add(JntNumOS2, "Lift Upper", True, True, True, True, True, True)
                                End If
                            End If

                            Dim RisMembJntLoad As New MembJointLoads.clsMembJointLoad_Collection
                            ' Top mass offsets are included only for a lift analysis.
                            Dim IncludeTopMassOffsets As Boolean
                            If Lift Is Nothing Then
                                IncludeTopMassOffsets = False
                            Else
                                IncludeTopMassOffsets = True
                            End If
                            ' The converted collection replaces the empty one created just above;
                            ' each of its loads is then copied into the model's mass list.
                            RisMembJntLoad = Riser.RisMasses.ConvertToMembJointLoads(FeaModel, IncludeTopMassOffsets)
                            For Each RisMembJmassLoad As MembJointLoads.clsMembJointLoad In RisMembJntLoad
                                Call FeaModel.Masses.Add(RisMembJmassLoad)
                            Next RisMembJmassLoad

                            If IsGuyed() Then
                            End If

                            ' Masses are applied only after every mass load has been added to
                            ' FeaModel.Masses; anything added after this call is not applied.
                            Call FeaModel.Apply_Masses_to_MembJoints()

                            Dim RisWt As Double
                            Dim RisCOG As Double
                            ' The weight and centre of gravity handed to the model follow the
                            ' configuration's corrosion state.
                            If Config.Corroded Then
                                RisWt = Riser.Wt_Corroded
                                RisCOG = Riser.COG_Corroded
                            Else
                                RisWt = Riser.Wt_Uncorroded
                                RisCOG = Riser.COG_Uncorroded
                            End If
                            ' Hands the riser's component collections, the chosen weight and COG,
                            ' and the collection-level RefElevs to the model for later use.
                            Call FeaModel.Set_Riser_Classes(Riser.Baseplate,
                                                          Riser.RisElems,
                                                          Riser.RisMasses,
                                                          Config,
                                                          Riser.RiserStiffRings,
                                                          Riser.Diameters.Cones,
                                                          Riser.StrucFlanges,
                                                          RisWt, RisCOG,
                                                          RefElevs)

                            ' This call sits inside the riser loop, so the configuration's model
                            ' is added once for each riser in the list.
                            Call FeaCol.Add(FeaModel)
                        Next Riser
                    End With
                Next CountConfig

            Catch ex As Exception
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try
            ' After a logged error, this returns the models completed so far.
            Return FeaCol
        End Function
        ''' <summary>
        ''' Builds one model for a single configuration; every riser in the list is added to that
        ''' same model. Unlike FEA_Setup_Col, this method does the following: it computes no initial
        ''' guy tensions and sets guy member properties whenever the riser is guyed; it takes
        ''' restraints from supports even when Lift is given; it stores the guy system on the model;
        ''' and it adds guy masses.
        ''' </summary>
        Public Function FEA_Setup(ByVal Config As Meca_FEA.clsConfig,
                                  ByVal NatFreqAnalysis As Boolean,
                                  ByVal NonLinearAnalisis As Boolean,
                                  Optional ByVal JointStartNum As Integer = 1,
                                  Optional ByVal MembStartNum As Integer = 1,
                                  Optional ByVal Lift As Module_Lift.clsLift = Nothing) As Meca_RisFEA.clsRisFEA
            '   Purpose:    To Setup the FEA Model with joints and members.
            '   Outputs:    Joints and Members
            'Reset every scenario
            Dim FeaModel As New Meca_RisFEA.clsRisFEA
            Try
                With Config
                    Dim Corroded As Boolean = Config.Corroded
                    Dim Hot As Boolean = Config.Hot
                    Dim RiserAngle As Double = Config.RiserAngle
                    FeaModel.Config = Config
                    'SetupJointsMembers_Riser
                    'SetupJointsMembers_Guys - guys not included in lift analysis
                    For Each Riser As clsRiser In Me.List
                        With Riser

                            ' Generates this riser's joints and members into the shared model for
                            ' the configuration's corroded/hot state and angle.
                            Call .SetupJointsMembers_Riser(.RisElems, FeaModel.Joints, FeaModel.Members, Corroded, Hot, RiserAngle, 1,
                                                           1, 0, 0, 0, Lift)
                            If IsGuyed() And Lift Is Nothing Then
                                Call .SetupJointsMembers_Guys(.Diameters, FeaModel.Joints, FeaModel.Members, Config.Hot, FeaModel.GuyTensions, 0, 0, 0)
                            End If
                        End With

                        'CalcGeometry
                        FeaModel.Members.CalcGeometry(FeaModel.Joints)
                        With Riser
                            If IsGuyed() Then
                                ' Guy member properties are set from FeaModel.GuyTensions as they
                                ' stand, since no initial tensions are computed in this method.
                                Call .Guys.GuySets.Set_Guy_Memb_Props(FeaModel.Members, 0, FeaModel.GuyTensions)
                                Call .Guys.GuySets.Set_Dummy_Memb_Props(FeaModel.Members, 0, FeaModel.GuyTensions)
                            End If
                        End With

                        'Restraints
                        Call FeaModel.Restraints.Clear()
                        ' The restraints are cleared just above inside the riser loop, so only the
                        ' last riser's restraints survive. Each nonzero support component
                        ' restrains that degree of freedom at the joint on the Y axis at the
                        ' support's elevation.
                        For Each Support As Module_Support.clsSupport In Riser.RisSupports
                            With Support
                                Dim JointNum As Integer = FeaModel.Joints.FindJointNum(0, .Elev, 0)
                                Dim JointIndex As Integer = FeaModel.Joints.FindIndex(JointNum)
                                Call FeaModel.Restraints.Add(JointNum, Support.Desc,
                                                           .Fx <> 0, .Fy <> 0, .Fz <> 0,
                                                           .Mx <> 0, .My <> 0, .Mz <> 0)
                            End With
                        Next Support
                        ' The model takes the riser's guy system object, so later work on the
                        ' model can reach the guy sets.
                        FeaModel.GuySys = Riser.Guys
                        If Riser.Guys.NumGuys > 0 Then
                            For GuySet As Integer = 0 To Riser.Guys.NumGuys - 1
                                With Riser.Guys.GuySets(GuySet)
                                    For GuyInSet As Integer = 0 To Riser.Guys.GuysPerSet - 1
                                        ' Guy anchor joints are fixed unless a support already
                                        ' restrains them; the label numbers start at 1.
                                        Dim JointNum As Integer = .JointNum_DM(GuyInSet)
                                        If Not (FeaModel.Restraints.FindJtNum(JointNum)) Then
                                            Call FeaModel.Restraints.AddFixed(JointNum, "GuySet " & StrInt(GuySet + 1) & " Jt " & StrInt(GuyInSet + 1))
                                        End If
                                    Next GuyInSet
                                End With
                            Next GuySet
                        End If

                        ' A model with no restraints is only reported and is still returned.
                        If FeaModel.Restraints.Count = 0 Then
                            MsgBox("Supports are not set.")
                        End If

                        Dim RisMembJntLoad As New MembJointLoads.clsMembJointLoad_Collection
                        Dim IncludeTopMassOffsets As Boolean
                        If Lift Is Nothing Then
                            IncludeTopMassOffsets = False
                        Else
                            IncludeTopMassOffsets = True
                        End If
                        ' Top mass offsets are included only when a Lift is given.
                        RisMembJntLoad = Riser.RisMasses.ConvertToMembJointLoads(FeaModel, IncludeTopMassOffsets)
                        For Each RisMembJmassLoad As MembJointLoads.clsMembJointLoad In RisMembJntLoad
                            Call FeaModel.Masses.Add(RisMembJmassLoad)
                        Next RisMembJmassLoad

                        If IsGuyed() Then
                            ' Guy masses join the riser masses before the single apply step below.
                            Call FeaModel.Masses.Add(Riser.Guys.Masses)
                        End If

                        ' Spreads every mass collected so far onto the model's members and joints;
                        ' masses must be added before this call.
                        Call FeaModel.Apply_Masses_to_MembJoints()

                        Dim RisWt As Double
                        Dim RisCOG As Double
                        ' Corroded configurations use the corroded weight and COG, and the others
                        ' use the uncorroded values.
                        If Config.Corroded Then
                            RisWt = Riser.Wt_Corroded
                            RisCOG = Riser.COG_Corroded
                        Else
                            RisWt = Riser.Wt_Uncorroded
                            RisCOG = Riser.COG_Uncorroded
                        End If
                        Call FeaModel.Set_Riser_Classes(Riser.Baseplate,
                                                      Riser.RisElems,
                                                      Riser.RisMasses,
                                                      Config,
                                                      Riser.RiserStiffRings,
                                                      Riser.Diameters.Cones,
                                                      Riser.StrucFlanges,
                                                      RisWt, RisCOG,
                                                      RefElevs)

                    Next Riser

                End With

            Catch ex As Exception
                ' When ShowErrors is off, the exception goes to the caller; otherwise it is logged
                ' and autosave is disabled.
                If Not GlobalState.ShowErrors Then Throw ex
                ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                GlobalState.IsAutoSave = False
            End Try
            ' Returns the model even when setup stopped partway through after a logged error.
            Return FeaModel
        End Function
#End Region
#End Region
#End Region
    End Class
End Module
End Namespace
