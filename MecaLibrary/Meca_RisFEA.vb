' Holds one riser's frame model and computes its static response and its lateral natural modes.
' Set_Riser_Classes attaches the riser objects. The weights are lumped on the joints, and load
' vectors built from them, from load sets and from guy pre-tensions go into Loads. Solve_Linear
' then assembles the stiffness, applies the boundary conditions through Setup_Matricies, solves
' with MathNet LU and derives joint displacements, member end forces and reactions. Solve_Modes
' reuses the unconstrained stiffness and the lumped masses, condenses out the massless freedoms
' and keeps the lateral eigenmodes. The collection class picks the governing models and turns
' their modes into report tables.
Imports System.Math
Imports Bluebit.MatrixLibrary
Imports MathNet.Numerics.LinearAlgebra
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.MembJointLoads

Namespace MecaLibrary

    ''' <summary>
    ''' The finite-element model of a riser: a 3-D frame of pipe members with six degrees of
    ''' freedom a joint (Fx, Fy, Fz, Mx, My, Mz in that order, joint i on rows 6i to 6i+5), its
    ''' loads, the solution and the natural modes. Units are lb and in; Y is vertical.
    ''' </summary>
    Public Module Meca_RisFEA

        ''' <summary>
        ''' The property setters store the references they are given, so each model shares those
        ''' objects with whoever supplied them. Results depend on the cached stiffness and joint
        ''' masses being formed from the current joints and members.
        ''' </summary>
        Public Class clsRisFEA
            Private _RisElems As New Riser_Elements.clsRisElem_Collection
            Private _Members As New clsMemb_Collection
            Private _Joints As New clsJoint_Collection
            Private _Restraints As New clsJointRestraint_Collection
            Private _Masses As New clsMembJointLoad_Collection
            Private _RisMasses As New clsRisMembJointLoad_Collection
            Private _Config As New clsConfig
            Private _Loads As New Matrix
            Private _LoadsBC As New Matrix
            Private _LoadInfo As New Meca_LoadInfo.clsLoadInfo_Collection
            ''' <summary>
            ''' Global stiffness before boundary conditions, kept as a plain array. Setup_Matricies
            ''' replaces it on each call, and Calc_Forces and Solve_Modes form it when it is
            ''' missing. Reactions need it unmodified because the held rows must keep their real
            ''' stiffness terms.
            ''' </summary>
            Private _KGlob As Double(,)
            Private _KGlobBC As New Matrix
            Private _Defl As New Matrix
            Private _JointDefl As New clsJointDefl_Collection
            Private _MemberEndForces As New clsMembEndForce_Collection
            Private _Reactions As New clsReactions_Collection
            Private _GuySys As New Module_Guys.clsGuySys
            Private _GuyTensions As New Module_Guys.clsGuyTension_Collection
            Private _RisStiffRings As New Stiffening_Rings.clsRiserStiffeningRing_Collection
            Private _RefElevs As New Meca_RefElevs.clsRefElevs
            Private _DynModes As New clsDynMode_Collection
            Private _Baseplate As New MecaLibrary.Baseplate_Module.clsBaseplate
            ''' <summary>
            ''' Typed Object and only stored and passed on. No member of it is used here.
            ''' </summary>
            Private _Cones As Object
            Private _StrucFlanges As New MecaLibrary.StrucFlanges.clsStrucFlange_Collection
            Private _Wt As Double
            Private _COG As Double
            ''' <summary>
            ''' Lumped weight (lb) by joint index, so entry i belongs to _Joints.Item(i).
            ''' JointMass_lb fills it on demand.
            ''' </summary>
            Private _JointMass() As Double

#Region "Properties"
            Public Property RisElems() As Riser_Elements.clsRisElem_Collection
                Get
                    Return _RisElems
                End Get
                Set(ByVal value As Riser_Elements.clsRisElem_Collection)
                    _RisElems = value
                End Set
            End Property
            Public Property Members() As clsMemb_Collection
                Get
                    Return _Members
                End Get
                Set(ByVal value As clsMemb_Collection)
                    _Members = value
                End Set
            End Property
            Public Property Joints() As clsJoint_Collection
                Get
                    Return _Joints
                End Get
                Set(ByVal value As clsJoint_Collection)
                    _Joints = value
                End Set
            End Property
            Public Property Restraints() As clsJointRestraint_Collection
                Get
                    Return _Restraints
                End Get
                Set(ByVal value As clsJointRestraint_Collection)
                    _Restraints = value
                End Set
            End Property
            ''' <summary>Weights that make the mass of the model (joint loads lb, member loads lb/in).</summary>
            Public Property Masses() As clsMembJointLoad_Collection
                Get
                    Return _Masses
                End Get
                Set(ByVal value As clsMembJointLoad_Collection)
                    _Masses = value
                    ' Clearing the cache makes the next JointMass_lb call re-lump the joints from
                    ' the new weights.
                    _JointMass = Nothing
                End Set
            End Property
            Public Property RisMasses() As clsRisMembJointLoad_Collection
                Get
                    Return _RisMasses
                End Get
                Set(ByVal value As clsRisMembJointLoad_Collection)
                    _RisMasses = value
                End Set
            End Property
            Public Property Config() As clsConfig
                Get
                    Return _Config
                End Get
                Set(ByVal value As clsConfig)
                    _Config = value
                End Set
            End Property
            ''' <summary>Load matrix, NEQ rows, one column per load (primary loads, then combinations).</summary>
            Public Property Loads() As Matrix
                Get
                    Return _Loads
                End Get
                Set(ByVal value As Matrix)
                    _Loads = value
                End Set
            End Property
            ''' <summary>Loads with the rows of the held degrees of freedom set to zero.</summary>
            Public Property LoadsBC() As Matrix
                Get
                    Return _LoadsBC
                End Get
                Set(ByVal value As Matrix)
                    _LoadsBC = value
                End Set
            End Property
            Public Property LoadInfo() As Meca_LoadInfo.clsLoadInfo_Collection
                Get
                    Return _LoadInfo
                End Get
                Set(ByVal value As Meca_LoadInfo.clsLoadInfo_Collection)
                    _LoadInfo = value
                End Set
            End Property
            ''' <summary>
            ''' Global stiffness with the boundary conditions: the row and column of a held degree
            ''' of freedom are zero with 1 on the diagonal, so KGlobBC is NEQ x NEQ and invertible.
            ''' </summary>
            Public Property KGlobBC() As Matrix
                Get
                    Return _KGlobBC
                End Get
                Set(ByVal value As Matrix)
                    _KGlobBC = value
                End Set
            End Property
            ''' <summary>Displacements, NEQ rows, one column per load column solved.</summary>
            Public Property Defl() As Matrix
                Get
                    Return _Defl
                End Get
                Set(ByVal value As Matrix)
                    _Defl = value
                End Set
            End Property
            Public Property JointDefl() As clsJointDefl_Collection
                Get
                    Return _JointDefl
                End Get
                Set(ByVal value As clsJointDefl_Collection)
                    _JointDefl = value
                End Set
            End Property
            Public Property MemberEndForces() As clsMembEndForce_Collection
                Get
                    Return _MemberEndForces
                End Get
                Set(ByVal value As clsMembEndForce_Collection)
                    _MemberEndForces = value
                End Set
            End Property
            Public Property Reactions() As clsReactions_Collection
                Get
                    Return _Reactions
                End Get
                Set(ByVal value As clsReactions_Collection)
                    _Reactions = value
                End Set
            End Property
            Public Property GuySys() As Module_Guys.clsGuySys
                Get
                    Return _GuySys
                End Get
                Set(ByVal value As Module_Guys.clsGuySys)
                    _GuySys = value
                End Set
            End Property
            Public Property GuyTensions() As Module_Guys.clsGuyTension_Collection
                Get
                    Return _GuyTensions
                End Get
                Set(ByVal value As Module_Guys.clsGuyTension_Collection)
                    _GuyTensions = value
                End Set
            End Property
            Public Property RisStiffRings() As Stiffening_Rings.clsRiserStiffeningRing_Collection
                Get
                    Return _RisStiffRings
                End Get
                Set(ByVal value As Stiffening_Rings.clsRiserStiffeningRing_Collection)
                    _RisStiffRings = value
                End Set
            End Property
            Public Property RefElevs() As Meca_RefElevs.clsRefElevs
                Get
                    Return _RefElevs
                End Get
                Set(ByVal value As Meca_RefElevs.clsRefElevs)
                    _RefElevs = value
                End Set
            End Property
            Public Property DynModes() As clsDynMode_Collection
                Get
                    Return _DynModes
                End Get
                Set(ByVal value As clsDynMode_Collection)
                    _DynModes = value
                End Set
            End Property
            Public Property Baseplate() As MecaLibrary.Baseplate_Module.clsBaseplate
                Get
                    Return _Baseplate
                End Get
                Set(ByVal value As MecaLibrary.Baseplate_Module.clsBaseplate)
                    _Baseplate = value
                End Set
            End Property
            ''' <summary>The cones of the riser diameters (the Diameters.Cones collection).</summary>
            Public Property Cones() As Object
                Get
                    Return _Cones
                End Get
                Set(ByVal value As Object)
                    _Cones = value
                End Set
            End Property
            Public Property StrucFlanges() As MecaLibrary.StrucFlanges.clsStrucFlange_Collection
                Get
                    Return _StrucFlanges
                End Get
                Set(ByVal value As MecaLibrary.StrucFlanges.clsStrucFlange_Collection)
                    _StrucFlanges = value
                End Set
            End Property
            ''' <summary>Riser weight (lb) for the configuration.</summary>
            Public Property Wt() As Double
                Get
                    Return _Wt
                End Get
                Set(ByVal value As Double)
                    _Wt = value
                End Set
            End Property
            ''' <summary>Riser centre of gravity (ft) for the configuration.</summary>
            Public Property COG() As Double
                Get
                    Return _COG
                End Get
                Set(ByVal value As Double)
                    _COG = value
                End Set
            End Property
#End Region

#Region "Model"
            ''' <summary>Number of equations: six per joint.</summary>
            Public Function NEQ() As Integer
                Return _Joints.Count * 6
            End Function

            ''' <summary>Row of degree of freedom DOF (1 to 6) of the joint at JointIndex.</summary>
            Public Function MatrixRow(ByVal JointIndex As Integer, ByVal DOF As String) As Integer
                ' DOF arrives as text and is converted with CInt. For joint index 2 and DOF "3"
                ' the row is 2 * 6 + 3 - 1 = 14, the Fz row of that joint.
                Return JointIndex * 6 + CInt(DOF) - 1
            End Function

            ''' <summary>Distance (ft) of a joint along the riser axis, which leans at Config.RiserAngle.</summary>
            Public Function Elevation_ft(ByVal J As clsJoint) As Double
                If J Is Nothing Then Return 0
                Dim A As Double = RiserAngle_rad()
                ' Projects the joint onto the unit axis (cos A, sin A) in the X-Y plane and
                ' converts inches to feet, ignoring Z. With the default 90°, a joint at Y = 240 in
                ' gives 20 ft.
                Return (J.X * Cos(A) + J.Y * Sin(A)) / 12
            End Function

            Private Function RiserAngle_rad() As Double
                ' Without a Config the riser is taken as vertical, along +Y.
                Dim Ang As Double = 90
                If _Config IsNot Nothing Then Ang = _Config.RiserAngle
                Return Ang * PI / 180
            End Function

            Private Function OnAxis(ByVal J As clsJoint) As Boolean
                Dim A As Double = RiserAngle_rad()
                ' The first term is the joint's offset across an axis that passes through the
                ' global origin. Both it and Z must lie within Joint_Tol. At 90° the expression
                ' reduces to -X, so a joint is on the axis when X and Z are both near zero.
                Return Abs(-J.X * Sin(A) + J.Y * Cos(A)) < Joint_Tol AndAlso Abs(J.Z) < Joint_Tol
            End Function

            ''' <summary>Joints on the riser axis, in model order (top down).</summary>
            Public Function Riser_Joints() As List(Of clsJoint)
                ' Keeps the order of _Joints. Solve_Modes relies on this order to pair consecutive
                ' joints into spans.
                Dim L As New List(Of clsJoint)
                For Each J As clsJoint In _Joints
                    If OnAxis(J) Then L.Add(J)
                Next
                Return L
            End Function

            ''' <summary>Members with both ends on the riser axis.</summary>
            Public Function Riser_Members() As List(Of clsMemb)
                Dim L As New List(Of clsMemb)
                For Each M As clsMemb In _Members
                    ' A member whose end joint number is not found is left out rather than
                    ' raising.
                    Dim J1 As clsJoint = _Joints.FindInst(M.JointStart)
                    Dim J2 As clsJoint = _Joints.FindInst(M.JointEnd)
                    If J1 IsNot Nothing AndAlso J2 IsNot Nothing AndAlso OnAxis(J1) AndAlso OnAxis(J2) Then L.Add(M)
                Next
                Return L
            End Function

            ''' <summary>Keeps the riser's own objects with the model.</summary>
            Public Sub Set_Riser_Classes(ByVal Baseplate As MecaLibrary.Baseplate_Module.clsBaseplate,
                                         ByVal RisElems As Riser_Elements.clsRisElem_Collection,
                                         ByVal RisMasses As clsRisMembJointLoad_Collection,
                                         ByVal Config As clsConfig,
                                         ByVal RisStiffRings As Stiffening_Rings.clsRiserStiffeningRing_Collection,
                                         ByVal Cones As Object,
                                         ByVal StrucFlanges As MecaLibrary.StrucFlanges.clsStrucFlange_Collection,
                                         ByVal Wt As Double, ByVal COG As Double,
                                         ByVal RefElevs As Meca_RefElevs.clsRefElevs)
                ' Assigning through the properties stores the same object references. Later
                ' changes the caller makes to these objects show up in this model too.
                Me.Baseplate = Baseplate
                Me.RisElems = RisElems
                Me.RisMasses = RisMasses
                Me.Config = Config
                Me.RisStiffRings = RisStiffRings
                Me.Cones = Cones
                Me.StrucFlanges = StrucFlanges
                Me.Wt = Wt
                Me.COG = COG
                Me.RefElevs = RefElevs
            End Sub

            ''' <summary>Whether any riser element carries a design pressure.</summary>
            Public Function IsPressure() As Boolean
                If _RisElems Is Nothing Then Return False
                For i As Integer = 0 To _RisElems.Count - 1
                    If _RisElems.Item(i).Press <> 0 Then Return True
                Next
                Return False
            End Function

            ''' <summary>Mean riser weight per length (lb/ft) between two elevations (ft).</summary>
            Public Function Avg_Weight_of_Range(ByVal Elev1 As Double, ByVal Elev2 As Double) As Double
                If _RisMasses Is Nothing Then Return 0
                ' The corroded flag passed on is true only when a Config exists and says Corroded.
                Return _RisMasses.Avg_Weight_of_Range(Elev1, Elev2, _Config IsNot Nothing AndAlso _Config.Corroded)
            End Function

            Public Function Clone() As clsRisFEA
                ' MemberwiseClone copies fields shallowly. The model-specific collections and
                ' matrices are therefore replaced below with their own copies. RisElems,
                ' RisMasses, Config, GuySys, GuyTensions, RisStiffRings, RefElevs, Baseplate,
                ' Cones and StrucFlanges stay shared between the original and the clone.
                Dim C As clsRisFEA = CType(Me.MemberwiseClone(), clsRisFEA)
                C._Members = _Members.Clone
                C._Joints = _Joints.Clone
                C._Restraints = _Restraints.Clone
                C._Masses = _Masses.Clone
                ' A matrix field can be Nothing after a caller sets it, so each one is copied only
                ' when present.
                If _Loads IsNot Nothing Then C._Loads = CType(_Loads.Clone, Matrix)
                If _LoadsBC IsNot Nothing Then C._LoadsBC = CType(_LoadsBC.Clone, Matrix)
                If _Defl IsNot Nothing Then C._Defl = CType(_Defl.Clone, Matrix)
                If _KGlobBC IsNot Nothing Then C._KGlobBC = CType(_KGlobBC.Clone, Matrix)
                ' Clone on an array of Double copies the values, so stiffness changes in either
                ' model do not reach the other.
                If _KGlob IsNot Nothing Then C._KGlob = CType(_KGlob.Clone, Double(,))
                If _JointMass IsNot Nothing Then C._JointMass = CType(_JointMass.Clone, Double())
                C._JointDefl = _JointDefl.Clone
                C._MemberEndForces = _MemberEndForces.Clone
                C._Reactions = _Reactions.Clone
                C._DynModes = _DynModes.Clone
                ' The load information is rebuilt item by item from clones, so edits to one
                ' model's load descriptions stay in that model.
                Dim LI As New Meca_LoadInfo.clsLoadInfo_Collection
                For Each L As Meca_LoadInfo.clsLoadInfo In _LoadInfo
                    LI.Add(L.Clone)
                Next
                C._LoadInfo = LI
                Return C
            End Function
#End Region

#Region "Masses and loads"
            ''' <summary>Lumps the masses on the joints: each joint gets its joint weights and half the weight of the members at it.</summary>
            Public Sub Apply_Masses_to_MembJoints()
                Dim n As Integer = _Joints.Count
                ' ReDim discards the previous values. Each joint's lumped weight comes from
                ' EffJointMass_lb, which is given the joint number and the current joints and
                ' members.
                ReDim _JointMass(n - 1)
                For i As Integer = 0 To n - 1
                    _JointMass(i) = _Masses.EffJointMass_lb(_Joints.Item(i).Num, _Joints, _Members)
                Next
            End Sub

            ''' <summary>Lumped weight (lb) at the joint with index i.</summary>
            Public Function JointMass_lb(ByVal i As Integer) As Double
                ' Only the presence of the cache and the joint count are checked. Weights edited
                ' inside the existing Masses collection keep their old lumped values until
                ' Apply_Masses_to_MembJoints is called again.
                If _JointMass Is Nothing OrElse _JointMass.Length <> _Joints.Count Then Apply_Masses_to_MembJoints()
                Return _JointMass(i)
            End Function

            ''' <summary>Joint forces of the lumped weights times Factor along Direction.</summary>
            Public Function Create_Mass_Load_Vector(ByVal Direction As Vector, Optional ByVal Factor As Double = 1) As Vector
                ' For example, Direction (0, -1, 0) with a 500 lb joint and Factor 1.2 adds -600
                ' lb to that joint's Fy row. No moments are produced.
                Dim V As New Vector(NEQ)
                For i As Integer = 0 To _Joints.Count - 1
                    Apply_Joint_Force(i, Direction, V, JointMass_lb(i) * Factor)
                Next
                Return V
            End Function

            ''' <summary>
            ''' Joint forces of a load set along Direction times Factor: joint loads on their
            ''' joints, and half of each uniform member load on each end of its member.
            ''' </summary>
            Public Function Create_Load_Vector(ByVal Loads As clsMembJointLoad_Collection, ByVal Direction As Vector, Optional ByVal Factor As Double = 1) As Vector
                Dim V As New Vector(NEQ)
                If Loads Is Nothing Then Return V
                For Each L As clsMembJointLoad In Loads
                    If L.IsJointLoad Then
                        ' A load whose joint or member number is not in the model is skipped
                        ' without notice.
                        Dim i As Integer = _Joints.FindIndex(L.Number)
                        If i >= 0 Then Apply_Joint_Force(i, Direction, V, L.Load * Factor)
                    Else
                        Dim m As Integer = _Members.FindIndex(L.Number)
                        If m >= 0 Then Apply_Memb_Uni_Force(m, Direction, V, L.Load * Factor)
                    End If
                Next
                Return V
            End Function

            Private Shared Function Dir(ByVal Direction As Vector, ByVal k As Integer) As Double
                ' A missing direction, or one shorter than three components, contributes zero for
                ' the absent components. Direction is not normalised, so its length scales Value.
                If Direction Is Nothing OrElse k >= Direction.Length Then Return 0
                Return Direction(k)
            End Function

            ''' <summary>Adds Value along Direction to the force rows of the joint at JointIndex.</summary>
            Public Sub Apply_Joint_Force(ByVal JointIndex As Integer, ByVal Direction As Vector, ByVal Forces As Vector, ByVal Value As Double)
                For k As Integer = 0 To 2
                    ' Rows 6i to 6i + 2 hold Fx, Fy and Fz. The += means several loads on one
                    ' joint add up; for joint index 3, the Fy row is 19.
                    Forces(JointIndex * 6 + k) += Value * Dir(Direction, k)
                Next
            End Sub

            ''' <summary>Adds Value along Direction to the moment rows of the joint at JointIndex.</summary>
            Public Sub Apply_Joint_Moment(ByVal JointIndex As Integer, ByVal Direction As Vector, ByVal Forces As Vector, ByVal Value As Double)
                For k As Integer = 0 To 2
                    ' Same as Apply_Joint_Force, offset by 3 onto the Mx, My and Mz rows.
                    Forces(JointIndex * 6 + 3 + k) += Value * Dir(Direction, k)
                Next
            End Sub

            ''' <summary>A uniform load (lb/in) on the member at MembIndex, half its total on each end joint.</summary>
            Public Sub Apply_Memb_Uni_Force(ByVal MembIndex As Integer, ByVal Direction As Vector, ByVal Forces As Vector, ByVal lb_per_in As Double)
                Dim M As clsMemb = _Members.Item(MembIndex)
                ' M.Length is in inches, so 2 lb/in on a 120 in member gives 240 lb in all and 120
                ' lb at each end joint.
                Dim Half As Double = lb_per_in * M.Length / 2
                Dim i1 As Integer = _Joints.FindIndex(M.JointStart)
                Dim i2 As Integer = _Joints.FindIndex(M.JointEnd)
                If i1 >= 0 Then Apply_Joint_Force(i1, Direction, Forces, Half)
                If i2 >= 0 Then Apply_Joint_Force(i2, Direction, Forces, Half)
            End Sub

            ''' <summary>
            ''' Adds the guy pre-tensions of load LoadNum to every column of Loads: each guy pulls
            ''' its riser joint towards its deadman (and the deadman the other way).
            ''' </summary>
            Public Sub Apply_Cable_Preload_Forces(ByVal LoadNum As Integer, ByVal Loads As Matrix)
                ' Tensions come from the latest stored iteration for load LoadNum. A guy with no
                ' stored tension is skipped.
                If _GuySys Is Nothing OrElse _GuyTensions Is Nothing Then Exit Sub
                For s As Integer = 0 To _GuySys.GuySets.Count - 1
                    For g As Integer = 0 To _GuySys.GuysPerSet - 1
                        Dim GT As Object = _GuyTensions.LastIteration(s, g, LoadNum)
                        If GT Is Nothing Then Continue For
                        Dim T As Double = CDbl(GT.Tension) * 1000   ' guy tensions are kept in kips, the load vector in lb
                        ' The guy member is the first member found touching the deadman joint. Its
                        ' other end is taken as the joint the guy pulls on.
                        Dim DM As Integer = CInt(_GuySys.GuySets(s).JointNum_DM(g))
                        Dim Memb As clsMemb = Nothing
                        For Each M As clsMemb In _Members
                            If M.JointStart = DM Or M.JointEnd = DM Then Memb = M : Exit For
                        Next
                        If Memb Is Nothing Then Continue For
                        Dim Other As Integer = If(Memb.JointStart = DM, Memb.JointEnd, Memb.JointStart)
                        Dim iA As Integer = _Joints.FindIndex(Other), iD As Integer = _Joints.FindIndex(DM)
                        If iA < 0 Or iD < 0 Then Continue For
                        Dim JA As clsJoint = _Joints.Item(iA), JD As clsJoint = _Joints.Item(iD)
                        ' u runs from the riser joint to the deadman. For a joint at (0, 600, 0),
                        ' a deadman at (450, 0, 0) and 2 kips, L = 750 and the unit vector is
                        ' (0.6, -0.8, 0). The riser joint gets (+1200, -1600, 0) lb and the
                        ' deadman the opposite, so the pair is self-balancing.
                        Dim u() As Double = {JD.X - JA.X, JD.Y - JA.Y, JD.Z - JA.Z}
                        Dim L As Double = Sqrt(u(0) ^ 2 + u(1) ^ 2 + u(2) ^ 2)
                        If L = 0 Then Continue For
                        ' The same preload goes into every column, so each primary load and each
                        ' combination carries it.
                        For c As Integer = 0 To Loads.Cols - 1
                            For k As Integer = 0 To 2
                                Loads(iA * 6 + k, c) = Loads(iA * 6 + k, c) + T * u(k) / L
                                Loads(iD * 6 + k, c) = Loads(iD * 6 + k, c) - T * u(k) / L
                            Next
                        Next
                    Next
                Next
            End Sub
#End Region

#Region "Stiffness and solution"
            ''' <summary>Global stiffness of all members, NEQ x NEQ.</summary>
            Private Function Assemble_K() As Double(,)
                ' A member with a missing end joint or non-positive length adds nothing. This can
                ' leave zero diagonals, which Held_DOFs then holds.
                Dim n As Integer = NEQ()
                Dim K(n - 1, n - 1) As Double
                For Each M As clsMemb In _Members
                    Dim i1 As Integer = _Joints.FindIndex(M.JointStart)
                    Dim i2 As Integer = _Joints.FindIndex(M.JointEnd)
                    If i1 < 0 Or i2 < 0 Or M.Length <= 0 Then Continue For
                    Dim kg As Double(,) = M.GlobalStiffness()
                    Dim Map(11) As Integer
                    For a As Integer = 0 To 5
                        Map(a) = i1 * 6 + a
                        Map(a + 6) = i2 * 6 + a
                    Next
                    For a As Integer = 0 To 11
                        For b As Integer = 0 To 11
                            K(Map(a), Map(b)) += kg(a, b)
                        Next
                    Next
                Next
                Return K
            End Function

            ''' <summary>Held degrees of freedom: the restraints, and any with no stiffness at all.</summary>
            Private Function Held_DOFs(ByVal K As Double(,)) As Boolean()
                Dim n As Integer = NEQ()
                Dim Held(n - 1) As Boolean
                For Each R As clsJointRestraint In _Restraints
                    Dim i As Integer = _Joints.FindIndex(R.JointNum)
                    If i < 0 Then Continue For
                    For d As Integer = 1 To 6
                        ' Restraint DOFs are numbered 1 to 6 in the same order as the joint's
                        ' rows.
                        If R.IsHeld(d) Then Held(i * 6 + d - 1) = True
                    Next
                Next
                For d As Integer = 0 To n - 1
                    ' A zero diagonal, as on a joint that no member reaches, is held so that
                    ' KGlobBC keeps a nonzero pivot on that row.
                    If K(d, d) = 0 Then Held(d) = True
                Next
                Return Held
            End Function

            ''' <summary>
            ''' Forms the global stiffness and KGlobBC, and zeroes the rows of LoadsBC that belong to
            ''' held degrees of freedom.
            ''' </summary>
            Public Sub Setup_Matricies(ByVal LoadsBC As Matrix)
                Dim n As Integer = NEQ()
                _KGlob = Assemble_K()
                Dim Held() As Boolean = Held_DOFs(_KGlob)
                Dim KBC As New Matrix(n, n)
                For i As Integer = 0 To n - 1
                    For j As Integer = 0 To n - 1
                        ' Held rows and columns are replaced by the identity. With the matching
                        ' load row set to zero, the solved displacement there is exactly zero,
                        ' which is why dropping the coupling terms leaves the free part unchanged.
                        If Held(i) Or Held(j) Then
                            If i = j Then KBC(i, j) = 1
                        Else
                            If _KGlob(i, j) <> 0 Then KBC(i, j) = _KGlob(i, j)
                        End If
                    Next
                Next
                _KGlobBC = KBC
                ' A load matrix with fewer than NEQ rows is left as it is.
                If LoadsBC IsNot Nothing AndAlso LoadsBC.Rows >= n Then
                    For i As Integer = 0 To n - 1
                        If Held(i) Then
                            For c As Integer = 0 To LoadsBC.Cols - 1
                                LoadsBC(i, c) = 0
                            Next
                        End If
                    Next
                End If
            End Sub

            ''' <summary>
            ''' Solves every load column of Loads: stores the displacements (Defl and JointDefl,
            ''' loads numbered from 1, iteration 0), the member end forces and the reactions (in
            ''' the sign of forces on the supports).
            ''' </summary>
            Public Sub Solve_Linear()
                Dim n As Integer = NEQ()
                ' _Loads is cloned so that it keeps the applied forces on held rows. Calc_Forces
                ' needs them for the reactions K d - F.
                _LoadsBC = CType(_Loads.Clone, Matrix)
                Setup_Matricies(_LoadsBC)
                Dim nc As Integer = _Loads.Cols
                ' Copies KGlobBC element by element into a MathNet dense matrix for the LU solve.
                ' The free part must be stable, because Held_DOFs removes only zero diagonals.
                Dim Kd As Matrix(Of Double) = Matrix(Of Double).Build.Dense(n, n)
                For i As Integer = 0 To n - 1
                    For j As Integer = 0 To n - 1
                        Kd(i, j) = _KGlobBC(i, j)
                    Next
                Next
                ' At least one column is allocated so MathNet gets a valid shape when there are no
                ' loads. _Defl is sized to nc, so that extra column is never copied back.
                Dim Fd As Matrix(Of Double) = Matrix(Of Double).Build.Dense(n, Math.Max(nc, 1))
                For i As Integer = 0 To n - 1
                    For c As Integer = 0 To nc - 1
                        Fd(i, c) = _LoadsBC(i, c)
                    Next
                Next
                Dim Dd As Matrix(Of Double) = Kd.LU.Solve(Fd)
                _Defl = New Matrix(n, nc)
                For i As Integer = 0 To n - 1
                    For c As Integer = 0 To nc - 1
                        _Defl(i, c) = Dd(i, c)
                    Next
                Next
                _JointDefl.Clear()
                ' Entries are ordered by load column, then by joint, then by DOF.
                For c As Integer = 0 To nc - 1
                    For i As Integer = 0 To _Joints.Count - 1
                        For k As Integer = 1 To 6
                            _JointDefl.Add(_Joints.Item(i).Num, k, c + 1, 0, _Defl(i * 6 + k - 1, c))
                        Next
                    Next
                Next
                ' Member end forces and reactions come from the loads as applied. _MemberEndForces
                ' and _Reactions are not cleared here, so the new records are added beside any
                ' they already hold.
                Calc_MembForces_Reactions(_MemberEndForces, _Reactions, CType(_Loads.Clone, Matrix), 0, 0)
                Flip_All_Signs(_Reactions)
            End Sub

            ''' <summary>
            ''' Member end forces and support reactions from Defl for each column of Loads (the
            ''' loads as applied, before the boundary conditions). Column c is stored as load
            ''' LoadNum, or c + 1 when LoadNum is 0. Reactions are the forces of the supports on
            ''' the structure, K d - F at the held joints.
            ''' </summary>
            Public Sub Calc_MembForces_Reactions(ByVal MembEndForces As clsMembEndForce_Collection, ByVal Reactions As clsReactions_Collection, ByVal Loads As Matrix, ByVal Iter As Integer, ByVal LoadNum As Integer)
                Calc_Forces(MembEndForces, Reactions, Loads, Iter, LoadNum, False)
            End Sub

            ''' <summary>As Calc_MembForces_Reactions, but adds the results onto those already stored for the load (iteration 0).</summary>
            Public Sub Calc_MembForces_Reactions1(ByVal MembEndForces As clsMembEndForce_Collection, ByVal Reactions As clsReactions_Collection, ByVal Loads As Matrix, ByVal Iter As Integer, ByVal LoadNum As Integer)
                Calc_Forces(MembEndForces, Reactions, Loads, 0, LoadNum, True)
            End Sub

            Private Sub Calc_Forces(ByVal MembEndForces As clsMembEndForce_Collection, ByVal Reactions As clsReactions_Collection, ByVal Loads As Matrix, ByVal Iter As Integer, ByVal LoadNum As Integer, ByVal Accumulate As Boolean)
                ' An existing _KGlob is reused as it is. After joints or members change,
                ' Setup_Matricies or Solve_Linear must run first, or the reactions use the old
                ' stiffness.
                If _KGlob Is Nothing Then _KGlob = Assemble_K()
                Dim n As Integer = NEQ()
                ' Only columns present in both the loads and the displacements are processed, so
                ' Defl must come from solving these same loads.
                Dim nc As Integer = Min(Loads.Cols, _Defl.Cols)
                For c As Integer = 0 To nc - 1
                    Dim LN As Integer = If(LoadNum = 0, c + 1, LoadNum)
                    For Each M As clsMemb In _Members
                        Dim i1 As Integer = _Joints.FindIndex(M.JointStart)
                        Dim i2 As Integer = _Joints.FindIndex(M.JointEnd)
                        If i1 < 0 Or i2 < 0 Or M.Length <= 0 Then Continue For
                        Dim dg(11) As Double
                        For a As Integer = 0 To 5
                            ' Gathers the 12 global end displacements in the same order as the Map
                            ' in Assemble_K.
                            dg(a) = _Defl(i1 * 6 + a, c)
                            dg(a + 6) = _Defl(i2 * 6 + a, c)
                        Next
                        Dim dl() As Double = M.ToLocal(dg)
                        Dim kl As Double(,) = M.LocalStiffness()
                        Dim f(11) As Double
                        For a As Integer = 0 To 11
                            Dim s As Double = 0
                            For b As Integer = 0 To 11
                                s += kl(a, b) * dl(b)
                            Next
                            ' f = k_local d_local gives the 12 local end forces, start end in 0 to
                            ' 5 and finish end in 6 to 11. They come only from the end
                            ' displacements. For the axial entries, 1000 lb/in of stiffness and
                            ' 0.01 in of stretch give f(0) = -10 and f(6) = +10, and both ends are
                            ' stored as +10 lb.
                            f(a) = s
                        Next
                        ' Section forces: the start end carries the opposite of the force the
                        ' member puts on its start joint, so tension is positive at both ends.
                        Dim F1 As New clsMembEndForce
                        F1.MembNum = M.Num : F1.EndNum = 1 : F1.LoadNum = LN : F1.Iter = Iter
                        F1.SetForces(New Double() {-f(0), -f(1), -f(2), -f(3), -f(4), -f(5)})
                        Dim F2 As New clsMembEndForce
                        F2.MembNum = M.Num : F2.EndNum = 2 : F2.LoadNum = LN : F2.Iter = Iter
                        F2.SetForces(New Double() {f(6), f(7), f(8), f(9), f(10), f(11)})
                        ' With Accumulate, AddTo sums onto the record already held for the same
                        ' member, end and load; otherwise Add appends a new record.
                        If Accumulate Then
                            MembEndForces.AddTo(F1) : MembEndForces.AddTo(F2)
                        Else
                            MembEndForces.Add(F1) : MembEndForces.Add(F2)
                        End If
                    Next
                    For Each R As clsJointRestraint In _Restraints
                        Dim i As Integer = _Joints.FindIndex(R.JointNum)
                        If i < 0 Then Continue For
                        Dim RV(5) As Double
                        For k As Integer = 0 To 5
                            ' All six components are computed for each restrained joint. On
                            ' freedoms the restraint leaves free, K d - F is only the equilibrium
                            ' residual, near zero. For a cantilever with -1000 lb Fy at its tip,
                            ' the support's Fy is +1000, and -1000 after Flip_All_Signs in
                            ' Solve_Linear.
                            Dim row As Integer = i * 6 + k
                            Dim s As Double = 0
                            For j As Integer = 0 To n - 1
                                If _KGlob(row, j) <> 0 Then s += _KGlob(row, j) * _Defl(j, c)
                            Next
                            ' The subtraction is skipped for rows beyond the load matrix.
                            If row < Loads.Rows Then s -= Loads(row, c)
                            RV(k) = s
                        Next
                        Dim Re As New clsReactions
                        Re.JointNum = R.JointNum : Re.LoadNum = LN : Re.Iter = Iter
                        Re.Fx = RV(0) : Re.Fy = RV(1) : Re.Fz = RV(2) : Re.Mx = RV(3) : Re.My = RV(4) : Re.Mz = RV(5)
                        If Accumulate Then Reactions.AddTo(Re) Else Reactions.Add(Re)
                    Next
                Next
            End Sub

            ''' <summary>Reverses every reaction, to give the forces of the structure on its supports.</summary>
            Public Sub Flip_All_Signs(ByVal Reactions As clsReactions_Collection)
                For Each R As clsReactions In Reactions
                    R.Flip()
                Next
            End Sub
#End Region

#Region "Modes"
            ''' <summary>
            ''' Natural modes of lateral vibration in the plane of the riser (X-Y): the stiffness
            ''' is condensed onto the translations that carry mass (lumped at the joints), and
            ''' K phi = w^2 M phi is solved. The lowest NumModes lateral modes are kept, their
            ''' shape at the riser joints normalised to 1 at the largest value. With
            ''' ManualOverride the frequencies (Hz) of ManualList replace the computed ones.
            ''' </summary>
            Public Function Solve_Modes(ByVal NumModes As Integer, Optional ByVal ManualOverride As Boolean = False, Optional ByVal ManualList As ArrayList = Nothing) As Boolean
                Try
                    _DynModes.Clear()
                    Dim n As Integer = NEQ()
                    ' No joints means no model, so there are no modes.
                    If n = 0 Then Return False
                    ' The stiffness is used without boundary conditions. Held freedoms are dropped
                    ' below by leaving them out of both sets.
                    If _KGlob Is Nothing OrElse _KGlob.GetLength(0) <> n Then _KGlob = Assemble_K()
                    Dim Held() As Boolean = Held_DOFs(_KGlob)
                    Dim Mass(n - 1) As Double
                    For i As Integer = 0 To _Joints.Count - 1
                        ' Weight divided by gravity in in/s² gives mass in lb·s²/in, so the
                        ' eigenvalues come out in (rad/s)². Only the X and Y translations get
                        ' mass.
                        Dim m As Double = JointMass_lb(i) / Gravity_in_s2
                        Mass(i * 6) = m
                        Mass(i * 6 + 1) = m
                    Next
                    ' In-plane degrees of freedom: X, Y and rotation about Z.
                    Dim mDofs As New List(Of Integer), sDofs As New List(Of Integer)
                    For i As Integer = 0 To _Joints.Count - 1
                        ' Rows 0, 1 and 5 are Fx, Fy and Mz. Rotations, and translations of
                        ' weightless joints, have no mass and go to the set that is condensed out.
                        For Each k As Integer In New Integer() {0, 1, 5}
                            Dim d As Integer = i * 6 + k
                            If Held(d) Then Continue For
                            If Mass(d) > 0 Then mDofs.Add(d) Else sDofs.Add(d)
                        Next
                    Next
                    Dim nm As Integer = mDofs.Count, ns As Integer = sDofs.Count
                    ' Without any free freedom that carries mass there is nothing to vibrate.
                    If nm = 0 Then Return False
                    Dim Kmm = Matrix(Of Double).Build.Dense(nm, nm)
                    ' Max(ns, 1) avoids zero-sized matrices when every free freedom has mass. In
                    ' that case the condensation below is skipped and these matrices are never
                    ' used.
                    Dim Kms = Matrix(Of Double).Build.Dense(nm, Max(ns, 1))
                    Dim Kss = Matrix(Of Double).Build.Dense(Max(ns, 1), Max(ns, 1))
                    For a As Integer = 0 To nm - 1
                        For b As Integer = 0 To nm - 1
                            Kmm(a, b) = _KGlob(mDofs(a), mDofs(b))
                        Next
                        For b As Integer = 0 To ns - 1
                            Kms(a, b) = _KGlob(mDofs(a), sDofs(b))
                        Next
                    Next
                    For a As Integer = 0 To ns - 1
                        For b As Integer = 0 To ns - 1
                            Kss(a, b) = _KGlob(sDofs(a), sDofs(b))
                        Next
                    Next
                    Dim Kc As Matrix(Of Double) = Kmm
                    Dim Tsm As Matrix(Of Double) = Nothing
                    If ns > 0 Then
                        ' Massless degrees of freedom follow the massive ones: u_s = Tsm u_m.
                        Tsm = -Kss.Solve(Kms.Transpose())
                        ' Kc = Kmm - Kms Kss^-1 Ksm is the stiffness felt by the massive freedoms
                        ' when the massless ones relax freely. Kss must be non-singular for the
                        ' Solve above.
                        Kc = Kmm + Kms * Tsm
                    End If
                    Dim Amat = Matrix(Of Double).Build.Dense(nm, nm)
                    For a As Integer = 0 To nm - 1
                        For b As Integer = 0 To nm - 1
                            ' Forms M^-1/2 Kc M^-1/2 from the symmetric part of Kc so the
                            ' symmetric eigen solver applies. Each eigenvalue is w². For one
                            ' freedom with k = 100 lb/in and m = 1 lb·s²/in, A = 100 and w = 10
                            ' rad/s, about 1.59 Hz.
                            Amat(a, b) = (Kc(a, b) + Kc(b, a)) / 2 / Sqrt(Mass(mDofs(a)) * Mass(mDofs(b)))
                        Next
                    Next
                    Dim Evd = Amat.Evd(Symmetricity.Symmetric)
                    Dim Order As New List(Of Integer)
                    For e As Integer = 0 To nm - 1
                        Order.Add(e)
                    Next
                    ' Sorting by eigenvalue puts the lowest frequencies first, so the first
                    ' accepted modes are the lowest.
                    Order.Sort(Function(x, y) Evd.EigenValues(x).Real.CompareTo(Evd.EigenValues(y).Real))

                    Dim Ang As Double = RiserAngle_rad()
                    Dim RisJts As List(Of clsJoint) = Riser_Joints()
                    Dim RisMembs As List(Of clsMemb) = Riser_Members()
                    Dim ModeNum As Integer = 0
                    For Each e As Integer In Order
                        If ModeNum >= NumModes Then Exit For
                        Dim Lambda As Double = Evd.EigenValues(e).Real
                        ' Non-positive eigenvalues, such as rigid-body motion, are skipped and do
                        ' not count toward NumModes.
                        If Lambda <= 0 Then Continue For
                        Dim Full(n - 1) As Double
                        Dim um = Vector(Of Double).Build.Dense(nm)
                        For a As Integer = 0 To nm - 1
                            ' Dividing by sqrt(m) turns the eigenvector back into physical
                            ' displacements. Massless freedoms are filled from Tsm below, and held
                            ' freedoms stay zero.
                            um(a) = Evd.EigenVectors(a, e) / Sqrt(Mass(mDofs(a)))
                            Full(mDofs(a)) = um(a)
                        Next
                        If ns > 0 Then
                            Dim us = Tsm * um
                            For b As Integer = 0 To ns - 1
                                Full(sDofs(b)) = us(b)
                            Next
                        End If
                        ' Lateral modes move the mass across the riser more than along it.
                        Dim Across As Double = 0, Along As Double = 0
                        For i As Integer = 0 To _Joints.Count - 1
                            Dim ux As Double = Full(i * 6), uy As Double = Full(i * 6 + 1)
                            ' Uses the same rotation as Elevation_ft: ua is the motion along the
                            ' axis and ut the motion across it.
                            Dim ua As Double = ux * Cos(Ang) + uy * Sin(Ang)
                            Dim ut As Double = -ux * Sin(Ang) + uy * Cos(Ang)
                            Across += Mass(i * 6) * ut * ut
                            Along += Mass(i * 6) * ua * ua
                        Next
                        ' At 90°, ut = -ux, so a mode that moves the mass mainly horizontally is
                        ' kept. A mainly vertical one is skipped and does not count as a mode.
                        ' Ties are kept.
                        If Across < Along Then Continue For
                        ModeNum += 1
                        Dim DM As New clsDynMode
                        DM.ModeNum = ModeNum
                        ' w = sqrt(Lambda) in rad/s, divided by 2π, gives Hz.
                        DM.Frequency = Sqrt(Lambda) / (2 * PI)
                        If ManualOverride AndAlso ManualList IsNot Nothing AndAlso ModeNum - 1 < ManualList.Count Then
                            ' Entry ModeNum - 1 replaces only the frequency, and only when it is
                            ' positive. The shape is still the computed one, and entries past the
                            ' list keep the computed frequency.
                            If CDbl(ManualList(ModeNum - 1)) > 0 Then DM.Frequency = CDbl(ManualList(ModeNum - 1))
                        End If
                        DM.RisElems = _RisElems
                        Dim Shape As New ArrayList, Elevs As New ArrayList
                        Dim Peak As Double = 0
                        For Each J As clsJoint In RisJts
                            Dim i As Integer = _Joints.FindIndex(J.Num)
                            ' The shape is recorded only at the riser joints, as the motion across
                            ' the axis.
                            Dim ut As Double = -Full(i * 6) * Sin(Ang) + Full(i * 6 + 1) * Cos(Ang)
                            Shape.Add(ut)
                            Elevs.Add(Elevation_ft(J))
                            ' Peak keeps its sign, so dividing makes the largest value +1 and
                            ' turns the mode over when it was negative. For values -0.4 and 0.1,
                            ' the shape becomes 1 and -0.25.
                            If Abs(ut) > Abs(Peak) Then Peak = ut
                        Next
                        If Peak <> 0 Then
                            For s As Integer = 0 To Shape.Count - 1
                                Shape(s) = CDbl(Shape(s)) / Peak
                            Next
                        End If
                        DM.NormalizedModeShapeList = Shape
                        DM.Elevs = Elevs
                        Dim MassLen As New ArrayList
                        ' Gives one value per span between consecutive riser joints, so there is
                        ' one fewer value than joints. A span with no riser member joining those
                        ' joints gets 0. Multiplying by 12 turns lb/in into lb/ft.
                        For s As Integer = 0 To RisJts.Count - 2
                            Dim w As Double = 0
                            For Each M As clsMemb In RisMembs
                                If (M.JointStart = RisJts(s).Num And M.JointEnd = RisJts(s + 1).Num) Or (M.JointEnd = RisJts(s).Num And M.JointStart = RisJts(s + 1).Num) Then
                                    w = _Masses.EffMembMass_lb_per_in(M.Num, _Members, _Joints, True, True) * 12
                                    Exit For
                                End If
                            Next
                            MassLen.Add(w)
                        Next
                        DM.MassPerLength = MassLen
                        _DynModes.Add(DM)
                    Next
                    Return _DynModes.Count > 0
                Catch ex As Exception
                    ' Any failure gives False. Modes added before the failure stay in _DynModes.
                    Return False
                End Try
            End Function
#End Region

        End Class

        ''' <summary>
        ''' A list of models, each with its own Config. The functions below select the governing
        ''' model and build report tables from the stored modes.
        ''' </summary>
        Public Class clsRisFEA_Collection
            Inherits CollectionBase

            Default Public Property Item(ByVal index As Integer) As clsRisFEA
                Get
                    Return CType(List.Item(index), clsRisFEA)
                End Get
                Set(ByVal value As clsRisFEA)
                    List.Item(index) = value
                End Set
            End Property

            Public Sub Add(ByVal FEA As clsRisFEA)
                List.Add(FEA)
            End Sub

            ''' <summary>The model whose lowest mode has the lowest frequency.</summary>
            Public Function FEA_MinFreq() As clsRisFEA
                Dim Best As clsRisFEA = Nothing
                Dim BestF As Double = Double.MaxValue
                ' Models without a positive lowest frequency are ignored. If none qualifies, the
                ' first model is returned, and Nothing is returned only for an empty collection.
                For Each F As clsRisFEA In List
                    Dim M As clsDynMode = F.DynModes.MinFreqMode
                    If M IsNot Nothing AndAlso M.Frequency > 0 AndAlso M.Frequency < BestF Then
                        BestF = M.Frequency
                        Best = F
                    End If
                Next
                If Best Is Nothing AndAlso List.Count > 0 Then Best = CType(List.Item(0), clsRisFEA)
                Return Best
            End Function

            ''' <summary>The model whose mode ModeNum has the shortest period.</summary>
            Public Function FEA_MinPeriod(ByVal ModeNum As Integer) As clsRisFEA
                Dim Best As clsRisFEA = Nothing
                Dim BestT As Double = Double.MaxValue
                For Each F As clsRisFEA In List
                    For Each M As clsDynMode In F.DynModes
                        ' The strict < keeps the earlier model when two have the same period.
                        If M.ModeNum = ModeNum AndAlso M.Period > 0 AndAlso M.Period < BestT Then
                            BestT = M.Period
                            Best = F
                        End If
                    Next
                Next
                If Best Is Nothing AndAlso List.Count > 0 Then Best = CType(List.Item(0), clsRisFEA)
                Return Best
            End Function

            ''' <summary>Frequencies and periods of the first NumModes modes of every model.</summary>
            Public Function Summary_Frequency(ByVal NumModes As Integer, ByRef TOC As clsTOC_Collection, ByVal Units As String, Optional ByVal CheckOut As Object = Nothing) As clsOutput_Collection
                Dim Output As New clsOutput_Collection
                Dim arConfig As New ArrayList, arMode As New ArrayList, arFreq As New ArrayList, arPer As New ArrayList
                For Each F As clsRisFEA In List
                    For Each M As clsDynMode In F.DynModes
                        ' One row per kept mode, in model order and then in the order of each
                        ' model's DynModes.
                        If M.ModeNum > NumModes Then Continue For
                        arConfig.Add(F.Config.Desc)
                        arMode.Add(M.ModeNum)
                        arFreq.Add(M.Frequency)
                        arPer.Add(M.Period)
                    Next
                Next
                Dim T As New clsTableData
                With T
                    .Cols.AddCol("Configuration", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, arConfig, "ENGLISH", Units)
                    .Cols.AddCol("Mode", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, arMode, "ENGLISH", Units)
                    .Cols.AddCol("Frequency", "", Unit_Hz, HorizontalAlignment.Right, HorizontalAlignment.Center, arFreq, "ENGLISH", Units)
                    .Cols.AddCol("Period", "", Unit_Period, HorizontalAlignment.Right, HorizontalAlignment.Center, arPer, "ENGLISH", Units)
                    .SetAll("Natural Frequencies", "Natural Frequencies", "", 4, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                End With
                Output.AddTable(T, TOC)
                Output.AddBlank()
                Return Output
            End Function

            ''' <summary>Normalised mode shapes at the riser joints, one table per model.</summary>
            Public Function Summary_Mode(ByVal NumModes As Integer, ByRef TOC As clsTOC_Collection, ByVal Units As String) As clsOutput_Collection
                Dim Output As New clsOutput_Collection
                For Each F As clsRisFEA In List
                    If F.DynModes.Count = 0 Then Continue For
                    Dim T As New clsTableData
                    ' The elevations come from the first mode. Every mode of one model is recorded
                    ' at the same riser joints, so they line up with each shape column. Cloning
                    ' keeps the table from sharing the mode's lists.
                    T.Cols.AddCol("Elev", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, CType(F.DynModes.Item(0).Elevs.Clone, ArrayList), "ENGLISH", Units)
                    For Each M As clsDynMode In F.DynModes
                        If M.ModeNum > NumModes Then Continue For
                        T.Cols.AddCol("Mode " & M.ModeNum.ToString, "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, CType(M.NormalizedModeShapeList.Clone, ArrayList), "ENGLISH", Units)
                    Next
                    ' Min(NumModes, DynModes.Count) + 1 equals the columns added above: the
                    ' elevation column plus one per kept mode. This holds because Solve_Modes
                    ' numbers its modes 1, 2 and so on without gaps.
                    T.SetAll("Mode Shapes: " & F.Config.Desc, "Mode Shapes: " & F.Config.Desc, "", Min(NumModes, F.DynModes.Count) + 1, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                    Output.AddTable(T, TOC)
                    Output.AddBlank()
                Next
                Return Output
            End Function
        End Class

    End Module

End Namespace
