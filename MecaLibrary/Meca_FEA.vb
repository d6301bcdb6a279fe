' Models a space frame in lb and in: joints placed by coordinates, members that find their end
' joints by number and carry section and material values, and support restraints. It also keeps
' the results per load number and iteration as member end forces, support reactions and joint
' displacements. Member geometry (length and direction cosines) comes from the joints through
' CalcGeometry or Add with joints, and must be current before the rotation and stiffness functions
' build their 12 x 12 member matrices. The three result collections share one keyed base class
' that indexes each entry by its owner numbers, load and iteration, sums entries of equal key and
' folds all iterations into iteration 0. Report methods turn the results, load configurations and
' natural modes into output tables, with moments in ft-lb; the mode class integrates its shape
' over elevation for the equivalent mass, Scruton number, nodes and peaks.
Imports System.Math
Imports Bluebit.MatrixLibrary
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaGeneral

Namespace MecaLibrary

    ''' <summary>
    ''' Degrees of freedom of a joint as the solver numbers them (1 to 3 are the translations).
    ''' </summary>
    Public Enum Axis
        X = 1
        Y = 2
        Z = 3
    End Enum

    ''' <summary>
    ''' Joints, members, restraints and the results of the frame analysis (end forces, reactions,
    ''' deflections), the load configurations and the modal results. Units are lb and in.
    ''' </summary>
    Public Module Meca_FEA

        Public Const MembType_Pipe As String = "Pipe"
        Public Const Dead_Dir_X As String = "X"
        Public Const Dead_Dir_Z As String = "Z"

        ''' <summary>Gravity in in/s^2, turns a weight in lb into a mass in lb-s^2/in.</summary>
        Friend Const Gravity_in_s2 As Double = 386.088

        ''' <summary>Geometric tolerance in inches for matching joints.</summary>
        Friend Const Joint_Tol As Double = 0.001

#Region "Joints"
        ''' <summary>
        ''' A joint is known by its own number Num, not by its position in a list; members,
        ''' restraints and results refer to it by that number, so two joints with the same Num make
        ''' the lookups return only the first.
        ''' </summary>
        Public Class clsJoint
            Private _Num As Integer
            Private _X As Double
            Private _Y As Double
            Private _Z As Double
            Private _JointType As Integer
            Private _Desc As String = ""

            Public Property Num() As Integer
                Get
                    Return _Num
                End Get
                Set(ByVal value As Integer)
                    _Num = value
                End Set
            End Property
            ''' <summary>Coordinates in inches.</summary>
            Public Property X() As Double
                Get
                    Return _X
                End Get
                Set(ByVal value As Double)
                    _X = value
                End Set
            End Property
            Public Property Y() As Double
                Get
                    Return _Y
                End Get
                Set(ByVal value As Double)
                    _Y = value
                End Set
            End Property
            Public Property Z() As Double
                Get
                    Return _Z
                End Get
                Set(ByVal value As Double)
                    _Z = value
                End Set
            End Property
            Public Property JointType() As Integer
                Get
                    Return _JointType
                End Get
                Set(ByVal value As Integer)
                    _JointType = value
                End Set
            End Property
            Public Property Desc() As String
                Get
                    Return _Desc
                End Get
                Set(ByVal value As String)
                    _Desc = value
                End Set
            End Property

            ''' <summary>
            ''' Every field is a number or a string, so the member-wise copy leaves nothing shared
            ''' that could be changed through the other object.
            ''' </summary>
            Public Function Clone() As clsJoint
                Return CType(Me.MemberwiseClone(), clsJoint)
            End Function
        End Class

        ''' <summary>
        ''' Joints are kept in insertion order, and Defl_Report pairs joints with riser elements by
        ''' position, so the order in which joints are added matters there.
        ''' </summary>
        Public Class clsJoint_Collection
            Inherits CollectionBase

            Default Public Property Item(ByVal index As Integer) As clsJoint
                Get
                    Return CType(List.Item(index), clsJoint)
                End Get
                Set(ByVal value As clsJoint)
                    List.Item(index) = value
                End Set
            End Property

            ''' <summary>
            ''' Builds and stores a new joint; the number is not checked against the joints already
            ''' held.
            ''' </summary>
            Public Sub Add(ByVal Num As Integer, ByVal X As Double, ByVal Y As Double, ByVal Z As Double, Optional ByVal JointType As Integer = 0, Optional ByVal Desc As String = "")
                Dim J As New clsJoint
                J.Num = Num
                J.X = X
                J.Y = Y
                J.Z = Z
                J.JointType = JointType
                J.Desc = Desc
                List.Add(J)
            End Sub

            ''' <summary>
            ''' Stores the given instance itself, so later edits to that object show in the
            ''' collection.
            ''' </summary>
            Public Sub Add(ByVal Joint As clsJoint)
                List.Add(Joint)
            End Sub

            ''' <summary>
            ''' Deep copy: each joint is cloned, so moving the joints of the copy, as
            ''' Joints_Deflected does, leaves this collection unchanged.
            ''' </summary>
            Public Function Clone() As clsJoint_Collection
                Dim C As New clsJoint_Collection
                For Each J As clsJoint In List
                    C.Add(J.Clone)
                Next
                Return C
            End Function

            ''' <summary>
            ''' Number of the joint nearest to the point given in feet (the joints are kept in
            ''' inches). Returns 0 when there are no joints.
            ''' </summary>
            Public Function FindJointNum(ByVal X_ft As Double, ByVal Y_ft As Double, ByVal Z_ft As Double) As Integer
                ' Best stays 0 when the list is empty, which gives the documented return for no
                ' joints.
                Dim Best As Integer = 0
                Dim BestDist As Double = Double.MaxValue
                For Each J As clsJoint In List
                    ' Squared distance in square inches; the root is not needed to rank joints.
                    ' Example: the point (1, 0, 0) ft becomes (12, 0, 0) in, so a joint at (12,
                    ' 0.5, 0) scores 0.25.
                    Dim D As Double = (J.X - X_ft * 12) ^ 2 + (J.Y - Y_ft * 12) ^ 2 + (J.Z - Z_ft * 12) ^ 2
                    ' A later joint must be nearer by more than 1e-9 square inches to replace an
                    ' earlier one, so among coincident joints the first in the list wins.
                    If D < BestDist - 0.000000001 Then
                        BestDist = D
                        Best = J.Num
                    End If
                Next
                Return Best
            End Function

            ''' <summary>Index of the joint with this number, -1 if there is none.</summary>
            Public Function FindIndex(ByVal JointNum As Integer) As Integer
                ' Linear scan; the first match wins when numbers repeat.
                For i As Integer = 0 To List.Count - 1
                    If CType(List.Item(i), clsJoint).Num = JointNum Then Return i
                Next
                Return -1
            End Function

            ''' <summary>
            ''' Returns Nothing for an unknown number; MidPoint and CalcMemb read the result of this
            ''' lookup.
            ''' </summary>
            Public Function FindInst(ByVal JointNum As Integer) As clsJoint
                Dim i As Integer = FindIndex(JointNum)
                If i < 0 Then Return Nothing
                Return CType(List.Item(i), clsJoint)
            End Function

            ''' <summary>
            ''' Copy of the joints moved by the translations stored for LoadNum (all iterations
            ''' summed).
            ''' </summary>
            Public Function Joints_Deflected(ByVal Deflections As clsJointDefl_Collection, ByVal LoadNum As Integer) As clsJoint_Collection
                ' Works on a clone so the undeformed geometry is kept; with no deflections the
                ' unmoved clone is returned.
                Dim C As clsJoint_Collection = Me.Clone
                If Deflections Is Nothing Then Return C
                For Each J As clsJoint In C
                    ' DOF 1 to 3 are the X, Y and Z translations (see Axis); SumDefl adds every
                    ' stored iteration of the load, and a joint with no entries moves by 0.
                    J.X += Deflections.SumDefl(J.Num, 1, LoadNum)
                    J.Y += Deflections.SumDefl(J.Num, 2, LoadNum)
                    J.Z += Deflections.SumDefl(J.Num, 3, LoadNum)
                Next
                Return C
            End Function
        End Class
#End Region

#Region "Members"
        ''' <summary>
        ''' Refers to its end joints by number; Length and the direction cosines are derived values
        ''' that CalcGeometry, or Add with joints, must fill before Rotation, LocalStiffness,
        ''' GlobalStiffness or ToLocal are called.
        ''' </summary>
        Public Class clsMemb
            Private _Num As Integer
            Private _JointStart As Integer
            Private _JointEnd As Integer
            Private _MembType As String = ""
            Private _Length As Double
            Private _Cx As Double
            Private _Cy As Double
            Private _Cz As Double
            Private _Ax As Double
            Private _Iy As Double
            Private _Iz As Double
            Private _J As Double
            Private _S As Double
            Private _Z As Double
            Private _r As Double
            Private _E As Double
            Private _G As Double
            Private _Fy As Double
            Private _Dens As Double
            Private _Cyl_OD As Double
            Private _Cyl_Thk As Double
            Private _StaadPro_Size As String = ""

            Public Property Num() As Integer
                Get
                    Return _Num
                End Get
                Set(ByVal value As Integer)
                    _Num = value
                End Set
            End Property
            Public Property JointStart() As Integer
                Get
                    Return _JointStart
                End Get
                Set(ByVal value As Integer)
                    _JointStart = value
                End Set
            End Property
            Public Property JointEnd() As Integer
                Get
                    Return _JointEnd
                End Get
                Set(ByVal value As Integer)
                    _JointEnd = value
                End Set
            End Property
            Public Property MembType() As String
                Get
                    Return _MembType
                End Get
                Set(ByVal value As String)
                    _MembType = value
                End Set
            End Property
            ''' <summary>Length in inches, set by CalcGeometry.</summary>
            Public Property Length() As Double
                Get
                    Return _Length
                End Get
                Set(ByVal value As Double)
                    _Length = value
                End Set
            End Property
            ''' <summary>Direction cosines of the member axis, start to end.</summary>
            Public Property Cx() As Double
                Get
                    Return _Cx
                End Get
                Set(ByVal value As Double)
                    _Cx = value
                End Set
            End Property
            Public Property Cy() As Double
                Get
                    Return _Cy
                End Get
                Set(ByVal value As Double)
                    _Cy = value
                End Set
            End Property
            Public Property Cz() As Double
                Get
                    Return _Cz
                End Get
                Set(ByVal value As Double)
                    _Cz = value
                End Set
            End Property
            Public Property Ax() As Double
                Get
                    Return _Ax
                End Get
                Set(ByVal value As Double)
                    _Ax = value
                End Set
            End Property
            Public Property Iy() As Double
                Get
                    Return _Iy
                End Get
                Set(ByVal value As Double)
                    _Iy = value
                End Set
            End Property
            Public Property Iz() As Double
                Get
                    Return _Iz
                End Get
                Set(ByVal value As Double)
                    _Iz = value
                End Set
            End Property
            Public Property J() As Double
                Get
                    Return _J
                End Get
                Set(ByVal value As Double)
                    _J = value
                End Set
            End Property
            Public Property S() As Double
                Get
                    Return _S
                End Get
                Set(ByVal value As Double)
                    _S = value
                End Set
            End Property
            Public Property Z() As Double
                Get
                    Return _Z
                End Get
                Set(ByVal value As Double)
                    _Z = value
                End Set
            End Property
            Public Property r() As Double
                Get
                    Return _r
                End Get
                Set(ByVal value As Double)
                    _r = value
                End Set
            End Property
            Public Property E() As Double
                Get
                    Return _E
                End Get
                Set(ByVal value As Double)
                    _E = value
                End Set
            End Property
            Public Property G() As Double
                Get
                    Return _G
                End Get
                Set(ByVal value As Double)
                    _G = value
                End Set
            End Property
            Public Property Fy() As Double
                Get
                    Return _Fy
                End Get
                Set(ByVal value As Double)
                    _Fy = value
                End Set
            End Property
            Public Property Dens() As Double
                Get
                    Return _Dens
                End Get
                Set(ByVal value As Double)
                    _Dens = value
                End Set
            End Property
            Public Property Cyl_OD() As Double
                Get
                    Return _Cyl_OD
                End Get
                Set(ByVal value As Double)
                    _Cyl_OD = value
                End Set
            End Property
            Public Property Cyl_Thk() As Double
                Get
                    Return _Cyl_Thk
                End Get
                Set(ByVal value As Double)
                    _Cyl_Thk = value
                End Set
            End Property
            Public Property StaadPro_Size() As String
                Get
                    Return _StaadPro_Size
                End Get
                Set(ByVal value As String)
                    _StaadPro_Size = value
                End Set
            End Property

            ''' <summary>Point halfway between the end joints.</summary>
            Public Function MidPoint(ByVal Joints As clsJoint_Collection) As devDept.Geometry.Point3D
                ' Both end joints must be in Joints; FindInst returns Nothing for a missing one
                ' and reading its coordinates then throws. The point is in the joints' units,
                ' inches.
                Dim J1 As clsJoint = Joints.FindInst(JointStart)
                Dim J2 As clsJoint = Joints.FindInst(JointEnd)
                Return New devDept.Geometry.Point3D((J1.X + J2.X) / 2, (J1.Y + J2.Y) / 2, (J1.Z + J2.Z) / 2)
            End Function

            ''' <summary>
            ''' Rotation from global to member axes (3 x 3, rows are the local x, y, z axes). The
            ''' local y axis lies in the vertical plane through the member; a vertical member takes
            ''' the global X direction for its local y.
            ''' </summary>
            Public Function Rotation() As Double(,)
                ' The rows of R are the local x, y and z unit vectors written in global
                ' components, so R times a global vector gives its local components.
                Dim R(2, 2) As Double
                ' D is the length of the member direction projected on the horizontal X-Z plane;
                ' below 1e-6 the member counts as vertical, where the general formula would divide
                ' by almost zero.
                Dim D As Double = Sqrt(Cx * Cx + Cz * Cz)
                If D < 0.000001 Then
                    ' For a vertical member s is +1 pointing up and -1 pointing down: local x
                    ' follows the member and local y is -s times global X, so x cross y is always
                    ' +Z and the axes stay right-handed. s is forced to 1 only when all cosines
                    ' are zero.
                    Dim s As Double = Sign(Cy)
                    If s = 0 Then s = 1
                    R(0, 0) = 0 : R(0, 1) = s : R(0, 2) = 0
                    R(1, 0) = -s : R(1, 1) = 0 : R(1, 2) = 0
                    R(2, 0) = 0 : R(2, 1) = 0 : R(2, 2) = 1
                Else
                    ' General case: local z is the horizontal unit vector (-Cz, 0, Cx) / D and
                    ' local y = z cross x, whose Y component D is positive. Example: a member
                    ' along global X (Cx = 1) gives the identity matrix.
                    R(0, 0) = Cx : R(0, 1) = Cy : R(0, 2) = Cz
                    R(1, 0) = -Cx * Cy / D : R(1, 1) = D : R(1, 2) = -Cy * Cz / D
                    R(2, 0) = -Cz / D : R(2, 1) = 0 : R(2, 2) = Cx / D
                End If
                Return R
            End Function

            ''' <summary>
            ''' 12 x 12 space-frame stiffness in member axes, order u, v, w, rx, ry, rz at the start
            ''' then at the end.
            ''' </summary>
            Public Function LocalStiffness() As Double(,)
                ' Only the upper triangle is written and then mirrored; a member with Length 0 or
                ' less returns an all-zero matrix, which adds no stiffness.
                Dim k(11, 11) As Double
                Dim L As Double = Length
                If L <= 0 Then Return k
                ' EA and GJ are already divided by L, while EIz and EIy are not and get their
                ' powers of L below. Example: E = 29,000,000 psi, Ax = 10 in² and L = 100 in give
                ' an axial stiffness of 2,900,000 lb/in.
                Dim EA As Double = E * Ax / L
                Dim GJ As Double = G * J / L
                Dim EIz As Double = E * Iz
                Dim EIy As Double = E * Iy
                k(0, 0) = EA : k(6, 6) = EA : k(0, 6) = -EA
                k(3, 3) = GJ : k(9, 9) = GJ : k(3, 9) = -GJ
                ' Bending in the local x-y plane (v, rz)
                k(1, 1) = 12 * EIz / L ^ 3 : k(7, 7) = k(1, 1) : k(1, 7) = -k(1, 1)
                ' Couples the lateral translation v with the rotation rz at both ends; the terms
                ' that pair rz with the far-end translation v (index 7) carry the negative sign.
                k(1, 5) = 6 * EIz / L ^ 2 : k(1, 11) = k(1, 5) : k(5, 7) = -k(1, 5) : k(7, 11) = -k(1, 5)
                k(5, 5) = 4 * EIz / L : k(11, 11) = k(5, 5) : k(5, 11) = 2 * EIz / L
                ' Bending in the local x-z plane (w, ry)
                k(2, 2) = 12 * EIy / L ^ 3 : k(8, 8) = k(2, 2) : k(2, 8) = -k(2, 2)
                ' In the x-z plane the signs are reversed against the x-y plane: a positive
                ' rotation about local y moves the far side toward negative w, so k(2,4) is
                ' negative where k(1,5) is positive.
                k(2, 4) = -6 * EIy / L ^ 2 : k(2, 10) = k(2, 4) : k(4, 8) = -k(2, 4) : k(8, 10) = -k(2, 4)
                k(4, 4) = 4 * EIy / L : k(10, 10) = k(4, 4) : k(4, 10) = 2 * EIy / L
                ' Copies each upper-triangle term into its mirror position, so the returned matrix
                ' is symmetric.
                For i As Integer = 0 To 11
                    For jj As Integer = i + 1 To 11
                        k(jj, i) = k(i, jj)
                    Next
                Next
                Return k
            End Function

            ''' <summary>Member stiffness in global axes, k_g = T' k T.</summary>
            Public Function GlobalStiffness() As Double(,)
                ' T is block-diagonal with four copies of R (start translations, start rotations,
                ' end translations, end rotations); the loops apply R one 3 x 3 block at a time
                ' instead of forming the 12 x 12 T, whose other blocks are zero.
                Dim k As Double(,) = LocalStiffness()
                Dim R As Double(,) = Rotation()
                Dim kr(11, 11) As Double
                ' kr = k * T
                For i As Integer = 0 To 11
                    ' kr(i, 3b + c) = sum over a of k(i, 3b + a) R(a, c), that is k times column
                    ' block b of T.
                    For b As Integer = 0 To 3
                        For c As Integer = 0 To 2
                            Dim s As Double = 0
                            For a As Integer = 0 To 2
                                s += k(i, b * 3 + a) * R(a, c)
                            Next
                            kr(i, b * 3 + c) = s
                        Next
                    Next
                Next
                Dim kg(11, 11) As Double
                ' kg = T' * kr
                For b As Integer = 0 To 3
                    For c As Integer = 0 To 2
                        For jj As Integer = 0 To 11
                            Dim s As Double = 0
                            For a As Integer = 0 To 2
                                s += R(a, c) * kr(b * 3 + a, jj)
                            Next
                            kg(b * 3 + c, jj) = s
                        Next
                    Next
                Next
                Return kg
            End Function

            ''' <summary>Global displacements (12) to member axes.</summary>
            Public Function ToLocal(ByVal dGlobal As Double()) As Double()
                Dim R As Double(,) = Rotation()
                Dim dl(11) As Double
                For b As Integer = 0 To 3
                    For a As Integer = 0 To 2
                        Dim s As Double = 0
                        For c As Integer = 0 To 2
                            s += R(a, c) * dGlobal(b * 3 + c)
                        Next
                        dl(b * 3 + a) = s
                    Next
                Next
                Return dl
            End Function

            ''' <summary>
            ''' All fields are numbers or strings, so the member-wise copy is independent of this
            ''' member.
            ''' </summary>
            Public Function Clone() As clsMemb
                Return CType(Me.MemberwiseClone(), clsMemb)
            End Function
        End Class

        Public Class clsMemb_Collection
            Inherits CollectionBase

            Default Public Property Item(ByVal index As Integer) As clsMemb
                Get
                    Return CType(List.Item(index), clsMemb)
                End Get
                Set(ByVal value As clsMemb)
                    List.Item(index) = value
                End Set
            End Property

            ''' <summary>
            ''' The member is stored before its geometry is computed; the list holds the same
            ''' object, so CalcMemb's writes show in the collection. Without Joints, Length and the
            ''' cosines stay 0 until CalcGeometry runs.
            ''' </summary>
            Public Sub Add(ByVal Num As Integer, ByVal JointStart As Integer, ByVal JointEnd As Integer, ByVal MembType As String, Optional ByVal Joints As clsJoint_Collection = Nothing)
                Dim M As New clsMemb
                M.Num = Num
                M.JointStart = JointStart
                M.JointEnd = JointEnd
                M.MembType = MembType
                List.Add(M)
                If Joints IsNot Nothing Then CalcMemb(M, Joints)
            End Sub

            ''' <summary>
            ''' Stores the instance as given, with whatever geometry it already has.
            ''' </summary>
            Public Sub Add(ByVal Memb As clsMemb)
                List.Add(Memb)
            End Sub

            ''' <summary>
            ''' First member with this number, or Nothing.
            ''' </summary>
            Public Function FindInst(ByVal MembNum As Integer) As clsMemb
                For Each M As clsMemb In List
                    If M.Num = MembNum Then Return M
                Next
                Return Nothing
            End Function

            Public Function FindIndex(ByVal MembNum As Integer) As Integer
                For i As Integer = 0 To List.Count - 1
                    If CType(List.Item(i), clsMemb).Num = MembNum Then Return i
                Next
                Return -1
            End Function

            ''' <summary>Lengths and direction cosines of every member from the joints.</summary>
            Public Sub CalcGeometry(ByVal Joints As clsJoint_Collection)
                ' Must run again after joints move; otherwise members keep their old lengths and
                ' cosines.
                For Each M As clsMemb In List
                    CalcMemb(M, Joints)
                Next
            End Sub

            Private Shared Sub CalcMemb(ByVal M As clsMemb, ByVal Joints As clsJoint_Collection)
                Dim J1 As clsJoint = Joints.FindInst(M.JointStart)
                Dim J2 As clsJoint = Joints.FindInst(M.JointEnd)
                ' A member whose end joint is missing keeps its previous length and cosines.
                If J1 Is Nothing Or J2 Is Nothing Then Exit Sub
                Dim dx As Double = J2.X - J1.X
                Dim dy As Double = J2.Y - J1.Y
                Dim dz As Double = J2.Z - J1.Z
                ' Example: joints at (0, 0, 0) and (30, 0, 40) in give Length 50, Cx 0.6, Cy 0 and
                ' Cz 0.8.
                M.Length = Sqrt(dx * dx + dy * dy + dz * dz)
                ' A zero-length member keeps the cosines it had, which avoids dividing by zero.
                If M.Length > 0 Then
                    M.Cx = dx / M.Length
                    M.Cy = dy / M.Length
                    M.Cz = dz / M.Length
                End If
            End Sub

            ''' <summary>
            ''' Each member is cloned, so geometry written on the copy does not reach this
            ''' collection.
            ''' </summary>
            Public Function Clone() As clsMemb_Collection
                Dim C As New clsMemb_Collection
                For Each M As clsMemb In List
                    C.Add(M.Clone)
                Next
                Return C
            End Function
        End Class
#End Region

#Region "Restraints"
        ''' <summary>
        ''' Six held or free flags in the order Fx, Fy, Fz, Mx, My, Mz, matching the
        ''' degree-of-freedom numbers 1 to 6 that IsHeld takes.
        ''' </summary>
        Public Class clsJointRestraint
            Private _JointNum As Integer
            Private _Desc As String = ""
            Private _Fx, _Fy, _Fz, _Mx, _My, _Mz As Boolean

            Public Property JointNum() As Integer
                Get
                    Return _JointNum
                End Get
                Set(ByVal value As Integer)
                    _JointNum = value
                End Set
            End Property
            Public Property Desc() As String
                Get
                    Return _Desc
                End Get
                Set(ByVal value As String)
                    _Desc = value
                End Set
            End Property
            Public Property Fx() As Boolean
                Get
                    Return _Fx
                End Get
                Set(ByVal value As Boolean)
                    _Fx = value
                End Set
            End Property
            Public Property Fy() As Boolean
                Get
                    Return _Fy
                End Get
                Set(ByVal value As Boolean)
                    _Fy = value
                End Set
            End Property
            Public Property Fz() As Boolean
                Get
                    Return _Fz
                End Get
                Set(ByVal value As Boolean)
                    _Fz = value
                End Set
            End Property
            Public Property Mx() As Boolean
                Get
                    Return _Mx
                End Get
                Set(ByVal value As Boolean)
                    _Mx = value
                End Set
            End Property
            Public Property My() As Boolean
                Get
                    Return _My
                End Get
                Set(ByVal value As Boolean)
                    _My = value
                End Set
            End Property
            Public Property Mz() As Boolean
                Get
                    Return _Mz
                End Get
                Set(ByVal value As Boolean)
                    _Mz = value
                End Set
            End Property

            ''' <summary>Whether degree of freedom k (1 to 6) is held.</summary>
            Public Function IsHeld(ByVal k As Integer) As Boolean
                ' Any k other than 1 to 5, including 0 or 7, answers with the Mz flag.
                Select Case k
                    Case 1 : Return Fx
                    Case 2 : Return Fy
                    Case 3 : Return Fz
                    Case 4 : Return Mx
                    Case 5 : Return My
                    Case Else : Return Mz
                End Select
            End Function
        End Class

        Public Class clsJointRestraint_Collection
            Inherits CollectionBase

            Default Public Property Item(ByVal index As Integer) As clsJointRestraint
                Get
                    Return CType(List.Item(index), clsJointRestraint)
                End Get
                Set(ByVal value As clsJointRestraint)
                    List.Item(index) = value
                End Set
            End Property

            ''' <summary>
            ''' An existing restraint on the same joint is not checked for; FindInst then returns
            ''' the first one added.
            ''' </summary>
            Public Sub Add(ByVal JointNum As Integer, ByVal Desc As String, ByVal Fx As Boolean, ByVal Fy As Boolean, ByVal Fz As Boolean, ByVal Mx As Boolean, ByVal My As Boolean, ByVal Mz As Boolean)
                Dim R As New clsJointRestraint
                R.JointNum = JointNum
                R.Desc = Desc
                R.Fx = Fx : R.Fy = Fy : R.Fz = Fz
                R.Mx = Mx : R.My = My : R.Mz = Mz
                List.Add(R)
            End Sub

            ''' <summary>
            ''' All six directions held.
            ''' </summary>
            Public Sub AddFixed(ByVal JointNum As Integer, ByVal Desc As String)
                Add(JointNum, Desc, True, True, True, True, True, True)
            End Sub

            Public Function FindJtNum(ByVal JointNum As Integer) As Boolean
                Return FindInst(JointNum) IsNot Nothing
            End Function

            Public Function FindInst(ByVal JointNum As Integer) As clsJointRestraint
                For Each R As clsJointRestraint In List
                    If R.JointNum = JointNum Then Return R
                Next
                Return Nothing
            End Function

            ''' <summary>
            ''' Rebuilds each restraint through Add, so the copy shares no objects with this
            ''' collection.
            ''' </summary>
            Public Function Clone() As clsJointRestraint_Collection
                Dim C As New clsJointRestraint_Collection
                For Each R As clsJointRestraint In List
                    C.Add(R.JointNum, R.Desc, R.Fx, R.Fy, R.Fz, R.Mx, R.My, R.Mz)
                Next
                Return C
            End Function

            ''' <summary>Table of the restrained joints and the directions they hold.</summary>
            Public Function Restraint_Summary(ByVal Joints As clsJoint_Collection, ByVal Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection
                ' One row per restraint in the order added, built as parallel column lists that
                ' must stay the same length.
                Dim Output As New clsOutput_Collection
                Dim arNum As New ArrayList, arDesc As New ArrayList, arElev As New ArrayList
                Dim arFx As New ArrayList, arFy As New ArrayList, arFz As New ArrayList
                Dim arMx As New ArrayList, arMy As New ArrayList, arMz As New ArrayList
                For Each R As clsJointRestraint In List
                    arNum.Add(R.JointNum)
                    arDesc.Add(R.Desc)
                    Dim J As clsJoint = Nothing
                    If Joints IsNot Nothing Then J = Joints.FindInst(R.JointNum)
                    ' Elevation is the joint's Y divided by 12, inches to feet; a restraint whose
                    ' joint is not found, or a call without joints, shows 0.
                    If J Is Nothing Then arElev.Add(0.0) Else arElev.Add(J.Y / 12)
                    arFx.Add(Held(R.Fx)) : arFy.Add(Held(R.Fy)) : arFz.Add(Held(R.Fz))
                    arMx.Add(Held(R.Mx)) : arMy.Add(Held(R.My)) : arMz.Add(Held(R.Mz))
                Next
                Dim T As New clsTableData
                With T
                    .Cols.AddCol("Joint", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, arNum, "ENGLISH", Units)
                    .Cols.AddCol("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, arDesc, "ENGLISH", Units)
                    .Cols.AddCol("Y", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, arElev, "ENGLISH", Units)
                    .Cols.AddCol("Fx", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, arFx, "ENGLISH", Units)
                    .Cols.AddCol("Fy", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, arFy, "ENGLISH", Units)
                    .Cols.AddCol("Fz", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, arFz, "ENGLISH", Units)
                    .Cols.AddCol("Mx", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, arMx, "ENGLISH", Units)
                    .Cols.AddCol("My", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, arMy, "ENGLISH", Units)
                    .Cols.AddCol("Mz", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, arMz, "ENGLISH", Units)
                    .SetAll("Restraints", "FEA Restraints", "", 9, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                    .AddNote("X = direction held by the restraint")
                End With
                Output.AddTable(T, TOC)
                Output.AddBlank()
                Return Output
            End Function

            ''' <summary>
            ''' "X" for held and "-" for free, matching the note added under the table.
            ''' </summary>
            Private Shared Function Held(ByVal b As Boolean) As String
                If b Then Return "X" Else Return "-"
            End Function
        End Class
#End Region

#Region "Member end forces"
        ''' <summary>
        ''' A result for one load number and iteration, kept in a clsLoadResult_Collection under
        ''' its key (the numbers that name it, then the load and the iteration).
        ''' </summary>
        Public MustInherit Class clsLoadResult
            Private _LoadNum As Integer
            Private _Iter As Integer

            Public Property LoadNum() As Integer
                Get
                    Return _LoadNum
                End Get
                Set(ByVal value As Integer)
                    _LoadNum = value
                End Set
            End Property
            Public Property Iter() As Integer
                Get
                    Return _Iter
                End Get
                Set(ByVal value As Integer)
                    _Iter = value
                End Set
            End Property

            ''' <summary>
            ''' Joins the numbers with a bar, so (12, 3) and (1, 23) give different keys. Example:
            ''' member 3, end 1, load 2, iteration 0 gives "3|1|2|0".
            ''' </summary>
            Friend Shared Function MakeKey(ByVal ParamArray Nums() As Integer) As String
                Return String.Join("|", Nums)
            End Function

            ''' <summary>
            ''' Each result type builds its key from its owner numbers, LoadNum and Iter; the
            ''' collection indexes entries by it at the moment they are inserted.
            ''' </summary>
            Friend MustOverride Function Key() As String

            ''' <summary>Adds the values of Other (a result of the same kind) to this one.</summary>
            Friend MustOverride Sub AddValues(ByVal Other As clsLoadResult)

            ''' <summary>
            ''' Member-wise copy; the result types here hold only numbers, so the copy is
            ''' independent. Collections use it whenever they store a result they did not create.
            ''' </summary>
            Friend Function Copy() As clsLoadResult
                Return CType(Me.MemberwiseClone(), clsLoadResult)
            End Function
        End Class

        ''' <summary>Forces Fx, Fy, Fz and moments Mx, My, Mz of one load and iteration, lb and in-lb.</summary>
        Public MustInherit Class clsForceSet
            Inherits clsLoadResult
            Private _Fx, _Fy, _Fz, _Mx, _My, _Mz As Double

            Public Property Fx() As Double
                Get
                    Return _Fx
                End Get
                Set(ByVal value As Double)
                    _Fx = value
                End Set
            End Property
            Public Property Fy() As Double
                Get
                    Return _Fy
                End Get
                Set(ByVal value As Double)
                    _Fy = value
                End Set
            End Property
            Public Property Fz() As Double
                Get
                    Return _Fz
                End Get
                Set(ByVal value As Double)
                    _Fz = value
                End Set
            End Property
            Public Property Mx() As Double
                Get
                    Return _Mx
                End Get
                Set(ByVal value As Double)
                    _Mx = value
                End Set
            End Property
            Public Property My() As Double
                Get
                    Return _My
                End Get
                Set(ByVal value As Double)
                    _My = value
                End Set
            End Property
            Public Property Mz() As Double
                Get
                    Return _Mz
                End Get
                Set(ByVal value As Double)
                    _Mz = value
                End Set
            End Property

            ''' <summary>
            ''' Component-wise sum into this set; Other must not be Nothing.
            ''' </summary>
            Public Sub AddForces(ByVal Other As clsForceSet)
                Fx += Other.Fx : Fy += Other.Fy : Fz += Other.Fz
                Mx += Other.Mx : My += Other.My : Mz += Other.Mz
            End Sub

            ''' <summary>
            ''' Other must be a clsForceSet; the cast fails for any other result type.
            ''' </summary>
            Friend Overrides Sub AddValues(ByVal Other As clsLoadResult)
                AddForces(CType(Other, clsForceSet))
            End Sub
        End Class

        ''' <summary>
        ''' Results keyed by what they belong to, the load and the iteration; entries of the same key
        ''' are summed by AddTo.
        ''' </summary>
        Public MustInherit Class clsLoadResult_Collection(Of T As clsLoadResult, TC As {clsLoadResult_Collection(Of T, TC), New})
            Inherits CollectionBase

            ''' <summary>
            ''' Maps each key to an entry of the list, kept current by the CollectionBase hooks
            ''' below. When two entries share a key the later insert overwrites the mapping, so
            ''' lookups find that one while both stay in the list.
            ''' </summary>
            Private _Index As New Dictionary(Of String, T)

            Default Public Property Item(ByVal index As Integer) As T
                Get
                    Return CType(List.Item(index), T)
                End Get
                Set(ByVal value As T)
                    List.Item(index) = value
                End Set
            End Property

            ''' <summary>Adds copies of all the results of Results under the iteration Iter.</summary>
            Public Overloads Sub Add(ByVal Results As TC, ByVal Iter As Integer)
                ' Iter is set before the copy enters the list because the insert hook reads the
                ' key, which includes Iter; setting it afterwards would leave the entry indexed
                ' under the old key. The source results keep their own Iter.
                For Each R As T In Results
                    Dim C As T = CType(R.Copy, T)
                    C.Iter = Iter
                    List.Add(C)
                Next
            End Sub

            ''' <summary>Adds the values to the entry of the same key, or stores a copy when there is none.</summary>
            Public Sub AddTo(ByVal R As T)
                Dim E As T = Nothing
                ' An existing entry is changed in place; a new key stores a copy, never R itself,
                ' so the caller may reuse or change R afterwards. Example: adding Fx 100 and then
                ' Fx 20 under one key leaves a single entry with Fx 120.
                If _Index.TryGetValue(R.Key, E) Then
                    E.AddValues(R)
                Else
                    List.Add(R.Copy)
                End If
            End Sub

            ''' <summary>
            ''' Nothing when the key is unknown.
            ''' </summary>
            Protected Function FindKey(ByVal Key As String) As T
                Dim R As T = Nothing
                If _Index.TryGetValue(Key, R) Then Return R
                Return Nothing
            End Function

            ''' <summary>Sum over the iterations of the results for LoadNum, stored as iteration 0.</summary>
            Public Function Add_All_Iterations(ByVal LoadNum As Integer) As TC
                ' Each copy is set to iteration 0 before AddTo, so entries that differ only in
                ' Iter fall on one key and are summed. Example: member 5, end 1, load 2 with Fx
                ' 100 at iteration 1 and 20 at iteration 2 gives one entry with Fx 120. This
                ' collection is not changed.
                Dim C As New TC
                For Each R As T In List
                    If R.LoadNum = LoadNum Then
                        Dim S As T = CType(R.Copy, T)
                        S.Iter = 0
                        C.AddTo(S)
                    End If
                Next
                Return C
            End Function

            ''' <summary>
            ''' Every insert indexes the entry under its key at that moment; the fields that form
            ''' the key should not be changed once the entry is stored, since the index is not
            ''' refreshed by such edits.
            ''' </summary>
            Protected Overrides Sub OnInsertComplete(ByVal index As Integer, ByVal value As Object)
                Dim R As T = CType(value, T)
                _Index(R.Key) = R
            End Sub
            Protected Overrides Sub OnClearComplete()
                _Index.Clear()
            End Sub
            ''' <summary>
            ''' Removal and replacement rebuild the whole index, so a key shared with another entry
            ''' points at a remaining one again.
            ''' </summary>
            Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
                Rebuild()
            End Sub
            Protected Overrides Sub OnSetComplete(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
                Rebuild()
            End Sub
            Private Sub Rebuild()
                _Index.Clear()
                For Each R As T In List
                    _Index(R.Key) = R
                Next
            End Sub

            ''' <summary>
            ''' Adds copies through the inner list so the new collection's insert hook indexes each
            ''' one.
            ''' </summary>
            Public Function Clone() As TC
                Dim C As New TC
                For Each R As T In List
                    C.List.Add(R.Copy)
                Next
                Return C
            End Function
        End Class

        ''' <summary>
        ''' Section forces at one end of a member in member axes, lb and in-lb. Fx is positive in
        ''' tension; the forces are those the rest of the member carries at that end.
        ''' </summary>
        Public Class clsMembEndForce
            Inherits clsForceSet
            Private _MembNum As Integer
            Private _EndNum As Integer

            Public Property MembNum() As Integer
                Get
                    Return _MembNum
                End Get
                Set(ByVal value As Integer)
                    _MembNum = value
                End Set
            End Property
            ''' <summary>1 at the start joint, 2 at the end joint.</summary>
            Public Property EndNum() As Integer
                Get
                    Return _EndNum
                End Get
                Set(ByVal value As Integer)
                    _EndNum = value
                End Set
            End Property

            ''' <summary>
            ''' F needs at least six values in the order Fx, Fy, Fz, Mx, My, Mz, the order of one
            ''' end's block of a member-axis force vector.
            ''' </summary>
            Public Sub SetForces(ByVal F As Double())
                Fx = F(0) : Fy = F(1) : Fz = F(2) : Mx = F(3) : My = F(4) : Mz = F(5)
            End Sub

            ''' <summary>
            ''' Member, end, load and iteration.
            ''' </summary>
            Friend Overrides Function Key() As String
                Return MakeKey(MembNum, EndNum, LoadNum, Iter)
            End Function

            Public Function Clone() As clsMembEndForce
                Return CType(Me.MemberwiseClone(), clsMembEndForce)
            End Function
        End Class

        Public Class clsMembEndForce_Collection
            Inherits clsLoadResult_Collection(Of clsMembEndForce, clsMembEndForce_Collection)

            ''' <summary>
            ''' Stores F itself, not a copy as AddTo does.
            ''' </summary>
            Public Overloads Sub Add(ByVal F As clsMembEndForce)
                List.Add(F)
            End Sub

            Public Function Find(ByVal MembNum As Integer, ByVal EndNum As Integer, ByVal LoadNum As Integer, ByVal Iter As Integer) As clsMembEndForce
                Return FindKey(clsLoadResult.MakeKey(MembNum, EndNum, LoadNum, Iter))
            End Function

            ''' <summary>End forces of a member for a load; an empty force when none is stored.</summary>
            Public Function GetForces(ByVal MembNum As Integer, ByVal EndNum As Integer, ByVal LoadNum As Integer, Optional ByVal Iter As Integer = 0) As clsMembEndForce
                ' When nothing is stored a zero force with the asked identity is returned without
                ' being stored, so callers never get Nothing and writing to it leaves the
                ' collection unchanged.
                Dim F As clsMembEndForce = Find(MembNum, EndNum, LoadNum, Iter)
                If F Is Nothing Then
                    F = New clsMembEndForce
                    F.MembNum = MembNum : F.EndNum = EndNum : F.LoadNum = LoadNum : F.Iter = Iter
                End If
                Return F
            End Function

            ''' <summary>
            ''' The new collection holds the same objects as this one, so changing a returned force
            ''' changes it here too; every iteration of the load is included.
            ''' </summary>
            Public Function MembEndForces_by_LoadNum(ByVal LoadNum As Integer) As clsMembEndForce_Collection
                Dim C As New clsMembEndForce_Collection
                For Each F As clsMembEndForce In List
                    If F.LoadNum = LoadNum Then C.Add(F)
                Next
                Return C
            End Function
        End Class
#End Region

#Region "Reactions"
        ''' <summary>Support reaction at a restrained joint in global axes, lb and in-lb.</summary>
        Public Class clsReactions
            Inherits clsForceSet
            Private _JointNum As Integer

            Public Property JointNum() As Integer
                Get
                    Return _JointNum
                End Get
                Set(ByVal value As Integer)
                    _JointNum = value
                End Set
            End Property

            ''' <summary>
            ''' Component-wise difference; Nothing leaves the values unchanged.
            ''' </summary>
            Public Sub Subtract(ByVal Other As clsReactions)
                If Other Is Nothing Then Exit Sub
                Fx -= Other.Fx : Fy -= Other.Fy : Fz -= Other.Fz
                Mx -= Other.Mx : My -= Other.My : Mz -= Other.Mz
            End Sub

            ''' <summary>
            ''' Negates every component in place.
            ''' </summary>
            Public Sub Flip()
                Fx = -Fx : Fy = -Fy : Fz = -Fz : Mx = -Mx : My = -My : Mz = -Mz
            End Sub

            ''' <summary>
            ''' Joint, load and iteration: one reaction per support per load and iteration.
            ''' </summary>
            Friend Overrides Function Key() As String
                Return MakeKey(JointNum, LoadNum, Iter)
            End Function

            Public Function Clone() As clsReactions
                Return CType(Me.MemberwiseClone(), clsReactions)
            End Function
        End Class

        Public Class clsReactions_Collection
            Inherits clsLoadResult_Collection(Of clsReactions, clsReactions_Collection)

            Public Overloads Sub Add(ByVal R As clsReactions)
                List.Add(R)
            End Sub

            ''' <summary>
            ''' Reaction stored for a joint, load and iteration. With CreateEmpty a zero reaction is
            ''' returned (and not stored) when none is found.
            ''' </summary>
            Public Function Find_Reactions(ByVal JointNum As Integer, ByVal LoadNum As Integer, ByVal Iter As Integer, Optional ByVal CreateEmpty As Boolean = True) As clsReactions
                ' With CreateEmpty False a missing reaction gives Nothing, which the summaries use
                ' to skip joints; with True a zero reaction carrying the asked numbers is returned
                ' without being stored.
                Dim R As clsReactions = FindKey(clsLoadResult.MakeKey(JointNum, LoadNum, Iter))
                If R IsNot Nothing OrElse Not CreateEmpty Then Return R
                R = New clsReactions
                R.JointNum = JointNum : R.LoadNum = LoadNum : R.Iter = Iter
                Return R
            End Function

            ''' <summary>Sorted distinct joint numbers and load numbers held.</summary>
            Private Sub Lists(ByRef JointNums As List(Of Integer), ByRef LoadNums As List(Of Integer))
                ' Joint numbers stay in the order first met in the list; only the load numbers are
                ' sorted ascending. Each number appears once.
                JointNums = New List(Of Integer)
                LoadNums = New List(Of Integer)
                For Each R As clsReactions In List
                    If Not JointNums.Contains(R.JointNum) Then JointNums.Add(R.JointNum)
                    If Not LoadNums.Contains(R.LoadNum) Then LoadNums.Add(R.LoadNum)
                Next
                LoadNums.Sort()
            End Sub

            ''' <summary>
            ''' Long description of the first load info with this number; empty when LoadInfo is
            ''' Nothing or has no such load.
            ''' </summary>
            Private Function LoadDesc(ByVal LoadInfo As Meca_LoadInfo.clsLoadInfo_Collection, ByVal LoadNum As Integer) As String
                If LoadInfo IsNot Nothing Then
                    For Each LI As Meca_LoadInfo.clsLoadInfo In LoadInfo
                        If LI.LoadNum = LoadNum Then Return LI.LoadDesc_Long
                    Next
                End If
                Return ""
            End Function

            ''' <summary>Reactions one row a load: load, description, forces (lb) and moments (ft-lb).</summary>
            Private Function LoadTable(ByVal Rows As List(Of clsReactions), ByVal LoadInfo As Meca_LoadInfo.clsLoadInfo_Collection, ByVal Units As String) As clsTableData
                ' The column lists are filled in step, one entry per row.
                Dim arLoad As New ArrayList, arDesc As New ArrayList
                Dim arFx As New ArrayList, arFy As New ArrayList, arFz As New ArrayList
                Dim arMx As New ArrayList, arMy As New ArrayList, arMz As New ArrayList
                For Each R As clsReactions In Rows
                    arLoad.Add(R.LoadNum)
                    arDesc.Add(LoadDesc(LoadInfo, R.LoadNum))
                    arFx.Add(R.Fx) : arFy.Add(R.Fy) : arFz.Add(R.Fz)
                    ' Moments are held in in-lb and shown in ft-lb. Example: 2400 in-lb appears as
                    ' 200.
                    arMx.Add(R.Mx / 12) : arMy.Add(R.My / 12) : arMz.Add(R.Mz / 12)
                Next
                Dim T As New clsTableData
                With T
                    .Cols.AddCol("Load", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, arLoad, "ENGLISH", Units)
                    .Cols.AddCol("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, arDesc, "ENGLISH", Units)
                    .Cols.AddCol("Fx", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arFx, "ENGLISH", Units)
                    .Cols.AddCol("Fy", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arFy, "ENGLISH", Units)
                    .Cols.AddCol("Fz", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arFz, "ENGLISH", Units)
                    .Cols.AddCol("Mx", "", Unit_Moment, HorizontalAlignment.Right, HorizontalAlignment.Center, arMx, "ENGLISH", Units)
                    .Cols.AddCol("My", "", Unit_Moment, HorizontalAlignment.Right, HorizontalAlignment.Center, arMy, "ENGLISH", Units)
                    .Cols.AddCol("Mz", "", Unit_Moment, HorizontalAlignment.Right, HorizontalAlignment.Center, arMz, "ENGLISH", Units)
                End With
                Return T
            End Function

            ''' <summary>Sum of the reactions of all supports for every load.</summary>
            Public Function Summation_Forces(ByVal LoadInfo As Meca_LoadInfo.clsLoadInfo_Collection, ByVal Units As String, ByRef TOC As clsTOC_Collection, Optional ByVal Iter As Integer = 0) As clsOutput_Collection
                Dim Output As New clsOutput_Collection
                Dim JointNums As List(Of Integer) = Nothing, LoadNums As List(Of Integer) = Nothing
                ' Load numbers come from every stored reaction whatever its iteration, so a load
                ' with nothing at Iter still gets a row of zeros.
                Lists(JointNums, LoadNums)
                Dim Rows As New List(Of clsReactions)
                For Each LN As Integer In LoadNums
                    ' S collects the sum over the supports; its JointNum stays 0 and it is not
                    ' stored in this collection.
                    Dim S As New clsReactions
                    S.LoadNum = LN
                    For Each JN As Integer In JointNums
                        Dim R As clsReactions = Find_Reactions(JN, LN, Iter, False)
                        If R IsNot Nothing Then S.AddForces(R)
                    Next
                    Rows.Add(S)
                Next
                Dim T As clsTableData = LoadTable(Rows, LoadInfo, Units)
                T.SetAll("Sum of Support Reactions", "Sum of Support Reactions", "", 8, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                Output.AddTable(T, TOC)
                Output.AddBlank()
                Return Output
            End Function

            ''' <summary>
            ''' The guy line appears only when NumGuys is above 0.
            ''' </summary>
            Public Function Notes(ByVal NumGuys As Integer, ByVal Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection
                Dim Output As New clsOutput_Collection
                Output.AddLine("Reaction notes:")
                Output.AddLine("  Reactions are the forces of the structure on its supports, in global axes (Y vertical).")
                Output.AddLine("  Moments Mx, My and Mz act about the global X, Y and Z axes.")
                If NumGuys > 0 Then
                    Output.AddLine("  Guy deadman reactions are listed with the supports; they carry the guy tensions.")
                End If
                Output.AddBlank()
                Return Output
            End Function

            ''' <summary>Reactions of every support for every load.</summary>
            Public Function Summary(ByVal FEA As Meca_RisFEA.clsRisFEA, ByVal Units As String, ByRef TOC As clsTOC_Collection, Optional ByVal CheckOut As Object = Nothing) As clsOutput_Collection
                ' One table per support, in the joint order Lists returns, with a row for each
                ' load that has a reaction at iteration 0; other iterations are not shown.
                Dim Output As New clsOutput_Collection
                Dim JointNums As List(Of Integer) = Nothing, LoadNums As List(Of Integer) = Nothing
                Lists(JointNums, LoadNums)
                For Each JN As Integer In JointNums
                    Dim Rows As New List(Of clsReactions)
                    For Each LN As Integer In LoadNums
                        Dim R As clsReactions = Find_Reactions(JN, LN, 0, False)
                        If R IsNot Nothing Then Rows.Add(R)
                    Next
                    Dim Desc As String = ""
                    ' FEA.Restraints must be set; a joint without a restraint gets an empty
                    ' description.
                    Dim JR As clsJointRestraint = FEA.Restraints.FindInst(JN)
                    If JR IsNot Nothing Then Desc = JR.Desc
                    Dim T As clsTableData = LoadTable(Rows, FEA.LoadInfo, Units)
                    T.SetAll("Reactions at Joint " & JN.ToString & " " & Desc, "Reactions at Joint " & JN.ToString, "", 8, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                    Output.AddTable(T, TOC)
                    Output.AddBlank()
                Next
                Return Output
            End Function

            ''' <summary>For every support, the largest absolute value of each component and its load.</summary>
            Public Function Summary_Max(ByVal FEA As Meca_RisFEA.clsRisFEA, ByVal Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection
                ' Six rows per support, one for each component.
                Dim Output As New clsOutput_Collection
                Dim JointNums As List(Of Integer) = Nothing, LoadNums As List(Of Integer) = Nothing
                Lists(JointNums, LoadNums)
                Dim arJoint As New ArrayList, arComp As New ArrayList, arVal As New ArrayList, arLoad As New ArrayList, arDesc As New ArrayList
                Dim Comps() As String = {"Fx", "Fy", "Fz", "Mx", "My", "Mz"}
                For Each JN As Integer In JointNums
                    For c As Integer = 0 To 5
                        ' MaxV starts at 0 and is replaced only by a strictly larger absolute
                        ' value, so the sign of the largest value is kept, the lowest load number
                        ' wins a tie (loads are sorted), and a component that is 0 for every load
                        ' reports load 0.
                        Dim MaxV As Double = 0, MaxL As Integer = 0
                        For Each LN As Integer In LoadNums
                            Dim R As clsReactions = Find_Reactions(JN, LN, 0, False)
                            If R Is Nothing Then Continue For
                            Dim V As Double = Component(R, c)
                            If Abs(V) > Abs(MaxV) Then MaxV = V : MaxL = LN
                        Next
                        arJoint.Add(JN)
                        arComp.Add(Comps(c))
                        ' Components 3 to 5 are moments, turned from in-lb into ft-lb; forces stay
                        ' in lb.
                        If c < 3 Then arVal.Add(MaxV) Else arVal.Add(MaxV / 12)
                        arLoad.Add(MaxL)
                        arDesc.Add(LoadDesc(FEA.LoadInfo, MaxL))
                    Next
                Next
                Dim T As New clsTableData
                With T
                    .Cols.AddCol("Joint", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, arJoint, "ENGLISH", Units)
                    .Cols.AddCol("Component", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, arComp, "ENGLISH", Units)
                    .Cols.AddCol("Max Value", "(lb / ft-lb)", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, arVal, "ENGLISH", Units)
                    .Cols.AddCol("Load", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, arLoad, "ENGLISH", Units)
                    .Cols.AddCol("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, arDesc, "ENGLISH", Units)
                    .SetAll("Maximum Support Reactions", "Maximum Support Reactions", "", 5, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                End With
                Output.AddTable(T, TOC)
                Output.AddBlank()
                Return Output
            End Function

            ''' <summary>
            ''' Index 0 to 5 in the order Fx, Fy, Fz, Mx, My, Mz; any other index gives Mz.
            ''' </summary>
            Friend Shared Function Component(ByVal R As clsReactions, ByVal c As Integer) As Double
                Select Case c
                    Case 0 : Return R.Fx
                    Case 1 : Return R.Fy
                    Case 2 : Return R.Fz
                    Case 3 : Return R.Mx
                    Case 4 : Return R.My
                    Case Else : Return R.Mz
                End Select
            End Function
        End Class
#End Region

#Region "Joint deflections"
        ''' <summary>Displacement of one degree of freedom (1 to 6) of a joint, in or rad.</summary>
        Public Class clsJointDefl
            Inherits clsLoadResult
            Private _JointNum As Integer
            Private _DOF As Integer
            Private _Defl As Double

            Public Property JointNum() As Integer
                Get
                    Return _JointNum
                End Get
                Set(ByVal value As Integer)
                    _JointNum = value
                End Set
            End Property
            Public Property DOF() As Integer
                Get
                    Return _DOF
                End Get
                Set(ByVal value As Integer)
                    _DOF = value
                End Set
            End Property
            Public Property Defl() As Double
                Get
                    Return _Defl
                End Get
                Set(ByVal value As Double)
                    _Defl = value
                End Set
            End Property

            ''' <summary>
            ''' Joint, DOF, load and iteration: one value per degree of freedom.
            ''' </summary>
            Friend Overrides Function Key() As String
                Return MakeKey(JointNum, DOF, LoadNum, Iter)
            End Function

            ''' <summary>
            ''' Sums only the displacement; Other must be a clsJointDefl.
            ''' </summary>
            Friend Overrides Sub AddValues(ByVal Other As clsLoadResult)
                Defl += CType(Other, clsJointDefl).Defl
            End Sub

            Public Function Clone() As clsJointDefl
                Return CType(Me.MemberwiseClone(), clsJointDefl)
            End Function
        End Class

        Public Class clsJointDefl_Collection
            Inherits clsLoadResult_Collection(Of clsJointDefl, clsJointDefl_Collection)

            ''' <summary>
            ''' Stores a new entry directly; an entry already present under the same key is then
            ''' hidden from lookups by this one.
            ''' </summary>
            Public Overloads Sub Add(ByVal JointNum As Integer, ByVal DOF As Integer, ByVal LoadNum As Integer, ByVal Iter As Integer, ByVal Defl As Double)
                Dim D As New clsJointDefl
                D.JointNum = JointNum : D.DOF = DOF : D.LoadNum = LoadNum : D.Iter = Iter : D.Defl = Defl
                List.Add(D)
            End Sub

            ''' <summary>Adds Defl to the iteration-0 entry of the joint, DOF and load.</summary>
            Public Overloads Sub AddTo(ByVal JointNum As Integer, ByVal DOF As Integer, ByVal LoadNum As Integer, ByVal Defl As Double)
                ' Iter stays at its default 0, so the value accumulates on iteration 0; D itself
                ' is never stored, AddTo keeps a copy when the key is new.
                Dim D As New clsJointDefl
                D.JointNum = JointNum : D.DOF = DOF : D.LoadNum = LoadNum : D.Defl = Defl
                AddTo(D)
            End Sub

            ''' <summary>
            ''' 0 for a missing entry, so a joint or DOF never stored reads as no movement.
            ''' </summary>
            Public Function GetDefl(ByVal JointNum As Integer, ByVal DOF As Integer, ByVal LoadNum As Integer, Optional ByVal Iter As Integer = 0) As Double
                Dim D As clsJointDefl = FindKey(clsLoadResult.MakeKey(JointNum, DOF, LoadNum, Iter))
                If D IsNot Nothing Then Return D.Defl
                Return 0
            End Function

            ''' <summary>Sum over all iterations stored for a joint, DOF and load.</summary>
            Public Function SumDefl(ByVal JointNum As Integer, ByVal DOF As Integer, ByVal LoadNum As Integer) As Double
                ' Scans the whole list rather than the index because it must match every
                ' iteration; entries that share a key are all counted here, while GetDefl sees
                ' only one.
                Dim S As Double = 0
                For Each D As clsJointDefl In List
                    If D.JointNum = JointNum AndAlso D.DOF = DOF AndAlso D.LoadNum = LoadNum Then S += D.Defl
                Next
                Return S
            End Function

            ''' <summary>Highest iteration number stored.</summary>
            Public ReadOnly Property MaxIterations() As Integer
                Get
                    ' 0 for an empty collection.
                    Dim M As Integer = 0
                    For Each D As clsJointDefl In List
                        If D.Iter > M Then M = D.Iter
                    Next
                    Return M
                End Get
            End Property

            ''' <summary>
            ''' Largest horizontal deflection (resultant of X and Z) of any joint for a load at the
            ''' last iteration; JointNum receives the joint.
            ''' </summary>
            Public Function Max_Joint_Defl(ByVal LoadNum As Integer, Optional ByRef JointNum As Integer = 0) As Double
                ' Uses the highest iteration stored in the whole collection, not just for this
                ' load; a load with no entries at that iteration reads 0 through GetDefl.
                Dim Iter As Integer = MaxIterations
                Dim MaxD As Double = 0
                ' Each joint has one entry per DOF and iteration; Seen makes sure it is measured
                ' once.
                Dim Seen As New List(Of Integer)
                For Each D As clsJointDefl In List
                    If D.LoadNum <> LoadNum OrElse Seen.Contains(D.JointNum) Then Continue For
                    Seen.Add(D.JointNum)
                    Dim dx As Double = GetDefl(D.JointNum, 1, LoadNum, Iter)
                    Dim dz As Double = GetDefl(D.JointNum, 3, LoadNum, Iter)
                    ' Example: dx 0.3 in and dz 0.4 in give 0.5 in; the vertical Y translation is
                    ' left out.
                    Dim R As Double = Sqrt(dx * dx + dz * dz)
                    ' The first joint met is always taken, even at 0, so JointNum is set whenever
                    ' the load has any entry; with none it keeps the caller's value and 0 is
                    ' returned.
                    If R > MaxD OrElse Seen.Count = 1 Then
                        MaxD = R
                        JointNum = D.JointNum
                    End If
                Next
                Return MaxD
            End Function

            ''' <summary>
            ''' Horizontal deflection of the riser joints for every combination marked for
            ''' deflection, against the limits in DeflLimits (one per riser element, in).
            ''' </summary>
            Public Function Defl_Report(ByVal FEA As Meca_RisFEA.clsRisFEA, ByVal Combos As Meca_Loading.clsLoadCombo_Collection, ByVal DeflLimits As ArrayList, ByVal Units As String, ByRef TOC As clsTOC_Collection, Optional ByVal CheckOut As Object = Nothing, Optional ByVal RiserAngle As Integer = -1) As clsOutput_Collection
                Dim Output As New clsOutput_Collection
                ' Every load is read at iteration MaxIterations.
                Dim Iter As Integer = MaxIterations
                Dim NumRis As Integer = 0
                If FEA.RisElems IsNot Nothing Then NumRis = FEA.RisElems.Count
                Dim Title As String = "Riser Deflections"
                If RiserAngle >= 0 Then Title &= " (Riser Angle " & RiserAngle.ToString & " deg)"
                Output.AddHdr(Title, Title)
                For Each LI As Meca_LoadInfo.clsLoadInfo In FEA.LoadInfo
                    ' Primary loads are skipped; a combination is filtered by its Defl flag only
                    ' when its ComboColIndex points into Combos, otherwise it is reported.
                    If LI.PrimaryLoad Then Continue For
                    If Combos IsNot Nothing AndAlso LI.ComboColIndex >= 0 AndAlso LI.ComboColIndex < Combos.Count Then
                        If Not Combos.Item(LI.ComboColIndex).Defl Then Continue For
                    End If
                    Dim arElev As New ArrayList, arDx As New ArrayList, arDz As New ArrayList, arDr As New ArrayList
                    Dim arLim As New ArrayList, arRes As New ArrayList
                    Dim Worst As String = "PASS"
                    ' Rows run over joint indexes 0 to NumRis, one more than the riser elements
                    ' when enough joints exist, bounded by the joint count. Joints are taken by
                    ' position, so they must be stored in riser-element order; the row past the
                    ' last element shows elevation 0.
                    For i As Integer = 0 To Min(NumRis, FEA.Joints.Count - 1)
                        Dim J As clsJoint = FEA.Joints.Item(i)
                        Dim dx As Double = GetDefl(J.Num, 1, LI.LoadNum, Iter)
                        Dim dz As Double = GetDefl(J.Num, 3, LI.LoadNum, Iter)
                        Dim dr As Double = Sqrt(dx * dx + dz * dz)
                        If i < NumRis Then arElev.Add(FEA.RisElems.Item(i).Elev) Else arElev.Add(0.0)
                        arDx.Add(dx) : arDz.Add(dz) : arDr.Add(dr)
                        Dim Lim As Double = 0
                        ' A missing or zero limit leaves the row OK whatever the deflection.
                        If DeflLimits IsNot Nothing AndAlso i < DeflLimits.Count Then Lim = CDbl(DeflLimits.Item(i))
                        arLim.Add(Lim)
                        ' Only a strictly greater value fails: dx 1.2 and dz 1.6 give 2.0, which
                        ' passes a 2.0 limit. One failing row marks the whole table FAIL in its
                        ' title.
                        If Lim > 0 AndAlso dr > Lim Then
                            arRes.Add("FAIL") : Worst = "FAIL"
                        Else
                            arRes.Add("OK")
                        End If
                    Next
                    Dim T As New clsTableData
                    With T
                        .Cols.AddCol("Elev", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, arElev, "ENGLISH", Units)
                        .Cols.AddCol("Dx", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, arDx, "ENGLISH", Units)
                        .Cols.AddCol("Dz", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, arDz, "ENGLISH", Units)
                        .Cols.AddCol("Resultant", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, arDr, "ENGLISH", Units)
                        .Cols.AddCol("Allowable", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, arLim, "ENGLISH", Units)
                        .Cols.AddCol("Result", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, arRes, "ENGLISH", Units)
                        .SetAll("Deflection, Load " & LI.LoadNum.ToString & ": " & LI.LoadDesc_Long & " (" & Worst & ")", "Deflection " & LI.LoadNum.ToString, "", 6, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                    End With
                    Output.AddTable(T, TOC)
                    Output.AddBlank()
                Next
                Return Output
            End Function
        End Class
#End Region

#Region "Configurations"
        ''' <summary>
        ''' One load configuration: hot or cold properties, corroded or new thickness, the wind
        ''' direction (azimuth, degrees) and the riser angle from horizontal (90 = vertical).
        ''' </summary>
        Public Class clsConfig
            Private _Hot As Boolean
            Private _Corroded As Boolean
            Private _Direction As Double
            ''' <summary>
            ''' Defaults to a vertical riser.
            ''' </summary>
            Private _RiserAngle As Double = 90
            Private _Desc As String = ""

            Public Property Hot() As Boolean
                Get
                    Return _Hot
                End Get
                Set(ByVal value As Boolean)
                    _Hot = value
                End Set
            End Property
            Public Property Corroded() As Boolean
                Get
                    Return _Corroded
                End Get
                Set(ByVal value As Boolean)
                    _Corroded = value
                End Set
            End Property
            Public Property Direction() As Double
                Get
                    Return _Direction
                End Get
                Set(ByVal value As Double)
                    _Direction = value
                End Set
            End Property
            Public Property RiserAngle() As Double
                Get
                    Return _RiserAngle
                End Get
                Set(ByVal value As Double)
                    _RiserAngle = value
                End Set
            End Property
            Public Property Desc() As String
                Get
                    Return _Desc
                End Get
                Set(ByVal value As String)
                    _Desc = value
                End Set
            End Property

            Public Sub SetAll(ByVal Hot As Boolean, ByVal Corroded As Boolean, ByVal Direction As Double, ByVal RiserAngle As Double, ByVal Desc As String)
                Me.Hot = Hot
                Me.Corroded = Corroded
                Me.Direction = Direction
                Me.RiserAngle = RiserAngle
                Me.Desc = Desc
            End Sub

            ''' <summary>
            ''' The configuration as text, e.g. "Cold, Corroded, Dir 45 deg"; IncludeAngle adds the
            ''' riser angle, ShortForm gives "C-Cor-45".
            ''' </summary>
            Public Function Description(Optional ByVal IncludeAngle As Boolean = False, Optional ByVal ShortForm As Boolean = False) As String
                Dim S As String
                If ShortForm Then
                    ' Example: cold, corroded, direction 45 gives "C-Cor-45" in short form and
                    ' "Cold, Corroded, Dir 45 deg" in long form. Numbers go through ToString, so
                    ' the current culture sets the decimal separator.
                    S = If(Hot, "H", "C") & "-" & If(Corroded, "Cor", "New") & "-" & Direction.ToString
                    If IncludeAngle Then S &= "-" & RiserAngle.ToString
                Else
                    S = If(Hot, "Hot", "Cold") & ", " & If(Corroded, "Corroded", "Uncorroded") & ", Dir " & Direction.ToString & " deg"
                    If IncludeAngle Then S &= ", Angle " & RiserAngle.ToString & " deg"
                End If
                Return S
            End Function

            Public Function Clone() As clsConfig
                ' All fields are values or strings, so the member-wise copy is independent.
                Return CType(Me.MemberwiseClone(), clsConfig)
            End Function
        End Class

        Public Class clsConfig_Collection
            Inherits CollectionBase

            Default Public Property Item(ByVal index As Integer) As clsConfig
                Get
                    Return CType(List.Item(index), clsConfig)
                End Get
                Set(ByVal value As clsConfig)
                    List.Item(index) = value
                End Set
            End Property

            Public Sub Add(ByVal Hot As Boolean, ByVal Corroded As Boolean, ByVal Direction As Double, ByVal RiserAngle As Double, ByVal Desc As String)
                Dim C As New clsConfig
                C.SetAll(Hot, Corroded, Direction, RiserAngle, Desc)
                List.Add(C)
            End Sub

            Public Sub Add(ByVal Config As clsConfig)
                List.Add(Config)
            End Sub

            ''' <summary>Table of the load configurations.</summary>
            Public Function Generate_Output(ByVal Units As String, Optional ByRef TOC As clsTOC_Collection = Nothing) As clsOutput_Collection
                ' Configurations are numbered from 1 in list order, not by any stored number.
                Dim Output As New clsOutput_Collection
                Dim arNum As New ArrayList, arDesc As New ArrayList, arHot As New ArrayList, arCor As New ArrayList, arDir As New ArrayList, arAng As New ArrayList
                For i As Integer = 0 To List.Count - 1
                    Dim C As clsConfig = CType(List.Item(i), clsConfig)
                    arNum.Add(i + 1)
                    arDesc.Add(C.Desc)
                    arHot.Add(If(C.Hot, "Hot", "Cold"))
                    arCor.Add(If(C.Corroded, "Yes", "No"))
                    arDir.Add(C.Direction)
                    arAng.Add(C.RiserAngle)
                Next
                Dim T As New clsTableData
                With T
                    .Cols.AddCol("Config", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, arNum, "ENGLISH", Units)
                    .Cols.AddCol("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, arDesc, "ENGLISH", Units)
                    .Cols.AddCol("Temperature", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, arHot, "ENGLISH", Units)
                    .Cols.AddCol("Corroded", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, arCor, "ENGLISH", Units)
                    .Cols.AddCol("Direction", "", Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, arDir, "ENGLISH", Units)
                    .Cols.AddCol("Riser Angle", "", Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, arAng, "ENGLISH", Units)
                    .SetAll("Load Configurations", "Load Configurations", "", 6, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                End With
                Output.AddTable(T, TOC)
                Output.AddBlank()
                Return Output
            End Function

            Public Function Clone() As clsConfig_Collection
                Dim C As New clsConfig_Collection
                For Each Cf As clsConfig In List
                    ' Each configuration is cloned, so the copy can be changed on its own.
                    C.Add(Cf.Clone)
                Next
                Return C
            End Function
        End Class
#End Region

#Region "Dataset"
        ''' <summary>
        ''' A table of rows of numbers; Lookup_by_Elev finds the row for an elevation in one column
        ''' and gives the value of another column.
        ''' </summary>
        Public Class clsDataset
            ''' <summary>
            ''' Each row is the Double array given to Add; rows may differ in length, but every row
            ''' must reach the columns asked of Lookup_by_Elev.
            ''' </summary>
            Private _Rows As New ArrayList

            Public ReadOnly Property Rows() As ArrayList
                Get
                    Return _Rows
                End Get
            End Property

            Public Sub Add(ByVal ParamArray Values() As Double)
                ' An array passed directly as the argument is stored itself, so changing that
                ' array later changes the row.
                _Rows.Add(Values)
            End Sub

            Public Sub Clear()
                _Rows.Clear()
            End Sub

            ''' <summary>
            ''' Value in ValueCol of the row with the lowest elevation in ElevCol that is at or above
            ''' Elev (the highest row when Elev is above them all). 0 for an empty table.
            ''' </summary>
            Public Function Lookup_by_Elev(ByVal Elev As Object, ByVal ElevCol As Integer, ByVal ValueCol As Integer) As Double
                ' Elev must be convertible by CDbl; Nothing converts to 0.
                Dim E As Double = CDbl(Elev)
                Dim Best() As Double = Nothing
                Dim Top() As Double = Nothing
                For Each R() As Double In _Rows
                    ' Top tracks the highest row as the fallback; on equal elevations the first
                    ' such row is kept.
                    If Top Is Nothing OrElse R(ElevCol) > Top(ElevCol) Then Top = R
                    ' Best is the lowest row not below Elev. Example: rows at 10, 20 and 30: Elev
                    ' 15 picks 20, Elev 20 picks 20, Elev 5 picks 10 and Elev 35 falls back to 30.
                    If R(ElevCol) >= E AndAlso (Best Is Nothing OrElse R(ElevCol) < Best(ElevCol)) Then Best = R
                Next
                If Best Is Nothing Then Best = Top
                If Best Is Nothing Then Return 0
                Return Best(ValueCol)
            End Function
        End Class
#End Region

#Region "Modes"
        ''' <summary>
        ''' One natural mode of the riser: frequency, period and the lateral mode shape at the
        ''' riser joints (top down, the last point at the base), normalised to 1 at its largest
        ''' value; also the vortex results a design code stores on it.
        ''' </summary>
        Public Class clsDynMode
            Private _ModeNum As Integer
            Private _Frequency As Double
            Private _RisElems As Riser_Elements.clsRisElem_Collection
            ''' <summary>
            ''' Shape values pair by index with _Elevs (point i), and _MassPerLength(i) belongs to
            ''' the segment from point i to i + 1; the integrals use only as many points as both
            ''' lists hold.
            ''' </summary>
            Private _NormalizedModeShapeList As New ArrayList
            Private _Elevs As New ArrayList
            Private _MassPerLength As New ArrayList
            Private _AirDens As Double = 0.0765
            Private _Bs As Double
            Private _Deflection As Double
            Private _DeflAllow As Double
            Private _Status As String = ""
            Private _Vcr As Double
            Private _StaticLoads As Object
            Private _FatigueLoads As Object
            Private _NumCycles As ULong
            Private _Comment As String = ""
            ''' <summary>
            ''' _Me1 and _ReducedMass cache the result of Calc_ReducedMass; 0 means not yet
            ''' computed.
            ''' </summary>
            Private _Me1 As Double
            Private _ReducedMass As Double

            Public Sub New()
            End Sub

            ''' <summary>A mode with NumElems + 1 zero shape values.</summary>
            Public Sub New(ByVal NumElems As Integer)
                ' NumElems elements have NumElems + 1 end points, hence the inclusive loop; Elevs
                ' and MassPerLength are left empty.
                For i As Integer = 0 To NumElems
                    _NormalizedModeShapeList.Add(0.0)
                Next
            End Sub

            Public Property ModeNum() As Integer
                Get
                    Return _ModeNum
                End Get
                Set(ByVal value As Integer)
                    _ModeNum = value
                End Set
            End Property
            ''' <summary>Natural frequency, Hz.</summary>
            Public Property Frequency() As Double
                Get
                    Return _Frequency
                End Get
                Set(ByVal value As Double)
                    _Frequency = value
                End Set
            End Property
            ''' <summary>Natural period, s.</summary>
            Public ReadOnly Property Period() As Double
                Get
                    ' A zero frequency gives a period of 0 instead of dividing by zero.
                    If _Frequency = 0 Then Return 0
                    Return 1 / _Frequency
                End Get
            End Property
            Public Property RisElems() As Riser_Elements.clsRisElem_Collection
                Get
                    Return _RisElems
                End Get
                Set(ByVal value As Riser_Elements.clsRisElem_Collection)
                    _RisElems = value
                End Set
            End Property
            Public Property NormalizedModeShapeList() As ArrayList
                Get
                    Return _NormalizedModeShapeList
                End Get
                Set(ByVal value As ArrayList)
                    _NormalizedModeShapeList = value
                End Set
            End Property
            ''' <summary>Elevation (ft) of each mode shape point.</summary>
            Public Property Elevs() As ArrayList
                Get
                    Return _Elevs
                End Get
                Set(ByVal value As ArrayList)
                    _Elevs = value
                End Set
            End Property
            ''' <summary>Mass per length (lb/ft) of each segment between two shape points.</summary>
            Public Property MassPerLength() As ArrayList
                Get
                    Return _MassPerLength
                End Get
                Set(ByVal value As ArrayList)
                    _MassPerLength = value
                End Set
            End Property
            ''' <summary>Air density, lb/ft^3.</summary>
            Public Property AirDens() As Double
                Get
                    Return _AirDens
                End Get
                Set(ByVal value As Double)
                    _AirDens = value
                End Set
            End Property
            ''' <summary>Structural damping ratio.</summary>
            Public Property Bs() As Double
                Get
                    Return _Bs
                End Get
                Set(ByVal value As Double)
                    _Bs = value
                End Set
            End Property
            Public Property Deflection() As Double
                Get
                    Return _Deflection
                End Get
                Set(ByVal value As Double)
                    _Deflection = value
                End Set
            End Property
            Public Property DeflAllow() As Double
                Get
                    Return _DeflAllow
                End Get
                Set(ByVal value As Double)
                    _DeflAllow = value
                End Set
            End Property
            Public Property Status() As String
                Get
                    Return _Status
                End Get
                Set(ByVal value As String)
                    _Status = value
                End Set
            End Property
            ''' <summary>Critical vortex velocity, mph.</summary>
            Public Property Vcr() As Double
                Get
                    Return _Vcr
                End Get
                Set(ByVal value As Double)
                    _Vcr = value
                End Set
            End Property
            Public Property StaticLoads() As Object
                Get
                    Return _StaticLoads
                End Get
                Set(ByVal value As Object)
                    _StaticLoads = value
                End Set
            End Property
            Public Property FatigueLoads() As Object
                Get
                    Return _FatigueLoads
                End Get
                Set(ByVal value As Object)
                    _FatigueLoads = value
                End Set
            End Property
            Public Property NumCycles() As ULong
                Get
                    Return _NumCycles
                End Get
                Set(ByVal value As ULong)
                    _NumCycles = value
                End Set
            End Property
            Public Property Comment() As String
                Get
                    Return _Comment
                End Get
                Set(ByVal value As String)
                    _Comment = value
                End Set
            End Property
            ''' <summary>Equivalent mass per length of the mode, lb/ft.</summary>
            Public Property Me1() As Double
                Get
                    ' Computed on first read with averaged phi; a result that is truly 0 is
                    ' recomputed on every read. Calc_ReducedMass fills this cache and ReducedMass
                    ' together, so a value set here is replaced by the next computation.
                    If _Me1 = 0 Then _Me1 = Calc_ReducedMass(True)
                    Return _Me1
                End Get
                Set(ByVal value As Double)
                    _Me1 = value
                End Set
            End Property
            Public Property ReducedMass() As Double
                Get
                    ' Shares its computation with Me1; reading either fills both.
                    If _ReducedMass = 0 Then _ReducedMass = Calc_ReducedMass(True)
                    Return _ReducedMass
                End Get
                Set(ByVal value As Double)
                    _ReducedMass = value
                End Set
            End Property

            ''' <summary>Stores the vortex check results of a design code on the mode.</summary>
            Public Sub SetResults(ByVal Bs As Double, ByVal Deflection As Double, ByVal DeflAllow As Double, ByVal Status As String, ByVal Vcr As Double,
                                  Optional ByVal StaticLoads As Object = Nothing, Optional ByVal FatigueLoads As Object = Nothing,
                                  Optional ByVal NumCycles As Double = 0, Optional ByVal Comment As Object = Nothing)
                Me.Bs = Bs
                Me.Deflection = Deflection
                Me.DeflAllow = DeflAllow
                Me.Status = Status
                Me.Vcr = Vcr
                Me.StaticLoads = StaticLoads
                Me.FatigueLoads = FatigueLoads
                ' NumCycles arrives as a Double; zero or negative counts store 0, others are
                ' rounded to a whole number by CULng.
                If NumCycles > 0 Then Me.NumCycles = CULng(NumCycles) Else Me.NumCycles = 0
                ' A missing comment becomes an empty string; any other object goes through CStr.
                If Comment Is Nothing Then Me.Comment = "" Else Me.Comment = CStr(Comment)
            End Sub

            Private Function Phi(ByVal i As Integer) As Double
                ' An index beyond the list throws; callers bound i by PointCount or the list
                ' count.
                Return CDbl(_NormalizedModeShapeList.Item(i))
            End Function

            Private Function PointCount() As Integer
                ' Extra values in the longer of the two lists are ignored.
                Return Min(_NormalizedModeShapeList.Count, _Elevs.Count)
            End Function

            ''' <summary>
            ''' Integral of phi^2 over elevation (ft) between z1 and z2. With UseAvgPhi each segment
            ''' takes the square of its mean value, otherwise phi is taken linear on the segment.
            ''' </summary>
            Public Function Integral_Phi_Squared(ByVal z1 As Double, ByVal z2 As Double, Optional ByVal UseAvgPhi As Boolean = True) As Double
                ' Example over one 10 ft segment from phi 0 to 1: averaged gives 0.5 squared times
                ' 10 = 2.5, linear gives (0 + 0 + 1) / 3 times 10 = 3.33.
                Return Integral_Weighted(z1, z2, UseAvgPhi, False)
            End Function

            Private Function Integral_Weighted(ByVal z1 As Double, ByVal z2 As Double, ByVal UseAvgPhi As Boolean, ByVal WithMass As Boolean) As Double
                ' The limits may be given in either order.
                Dim Lo As Double = Min(z1, z2), Hi As Double = Max(z1, z2)
                Dim S As Double = 0
                For i As Integer = 0 To PointCount() - 2
                    Dim ea As Double = CDbl(_Elevs(i)), eb As Double = CDbl(_Elevs(i + 1))
                    ' Elevations may run up or down the list (the shape is stored top down), so
                    ' each segment is ordered by value before it is clipped to the range.
                    Dim Top As Double = Max(ea, eb), Bot As Double = Min(ea, eb)
                    Dim a As Double = Max(Bot, Lo), b As Double = Min(Top, Hi)
                    ' Segments outside the range and zero-length segments add nothing; the second
                    ' test also keeps eb - ea from being 0 in the interpolation below.
                    If b <= a OrElse Top = Bot Then Continue For
                    ' Phi at the clipped ends by linear interpolation from point i, so a partly
                    ' covered segment is integrated only over its covered part.
                    Dim pa As Double = Phi(i) + (Phi(i + 1) - Phi(i)) * (a - ea) / (eb - ea)
                    Dim pb As Double = Phi(i) + (Phi(i + 1) - Phi(i)) * (b - ea) / (eb - ea)
                    Dim Seg As Double
                    If UseAvgPhi Then
                        Seg = ((pa + pb) / 2) ^ 2 * (b - a)
                    Else
                        ' Exact integral of the square of a linear function: the length times
                        ' (pa^2 + pa pb + pb^2) / 3.
                        Seg = (pa * pa + pa * pb + pb * pb) / 3 * (b - a)
                    End If
                    If WithMass Then
                        ' Weights the segment by its mass per length; a segment with no mass entry
                        ' contributes 0.
                        If i < _MassPerLength.Count Then Seg *= CDbl(_MassPerLength(i)) Else Seg = 0
                    End If
                    S += Seg
                Next
                Return S
            End Function

            ''' <summary>Equivalent mass per length of the mode, integral(m phi^2) / integral(phi^2), lb/ft.</summary>
            Public Function Calc_ReducedMass(Optional ByVal UseAvgPhi As Boolean = True) As Double
                ' At least two points are needed to form a segment.
                If PointCount() < 2 Then Return 0
                ' Integrates over the full span of the stored elevations.
                Dim Lo As Double = Double.MaxValue, Hi As Double = Double.MinValue
                For i As Integer = 0 To PointCount() - 1
                    Lo = Min(Lo, CDbl(_Elevs(i)))
                    Hi = Max(Hi, CDbl(_Elevs(i)))
                Next
                Dim Den As Double = Integral_Weighted(Lo, Hi, UseAvgPhi, False)
                If Den = 0 Then Return 0
                ' Example: two 10 ft segments with equal phi^2 integrals and masses 10 and 30
                ' lb/ft give (10 + 30) / 2 = 20 lb/ft. A zero denominator, as for an all-zero
                ' shape, returns 0 and leaves the caches as they were.
                Dim R As Double = Integral_Weighted(Lo, Hi, UseAvgPhi, True) / Den
                ' Fills both caches, replacing any value set through Me1 or ReducedMass.
                _Me1 = R
                _ReducedMass = R
                Return R
            End Function

            Public Function Calc_ReducedMass_Out(ByVal UseAvgPhi As Boolean, ByRef Output As clsOutput_Collection, ByVal Units As String) As Double
                ' Same value as Calc_ReducedMass, also written as an "Mr" line when Output is
                ' given.
                Dim R As Double = Calc_ReducedMass(UseAvgPhi)
                If Output IsNot Nothing Then
                    Output.Add("Mr", "Reduced mass per unit length, Sum(m phi^2 dz) / Sum(phi^2 dz)", R, Units, Unit_WtUni)
                End If
                Return R
            End Function

            Public Function Calc_Me_Out(ByRef Output As clsOutput_Collection, ByVal Units As String, Optional ByVal UseAvgPhi As Boolean = True) As Double
                ' Same value again, written as "me" for this mode; the reduced and equivalent
                ' masses are one number here.
                Dim R As Double = Calc_ReducedMass(UseAvgPhi)
                If Output IsNot Nothing Then
                    Output.Add("me", "Equivalent mass per unit length of mode " & ModeNum.ToString, R, Units, Unit_WtUni)
                End If
                Return R
            End Function

            ''' <summary>Mean outside diameter (ft) of the riser elements in the top third.</summary>
            Private Function TopThirdOD() As Double
                ' No riser elements gives D = 0, which makes Calc_Sc return 0.
                If _RisElems Is Nothing OrElse _RisElems.Count = 0 Then Return 0
                Dim Ht As Double = 0
                For i As Integer = 0 To PointCount() - 1
                    Ht = Max(Ht, CDbl(_Elevs(i)))
                Next
                Dim Sum As Double = 0, N As Integer = 0
                For i As Integer = 0 To _RisElems.Count - 1
                    ' Element i is paired with shape point i; elements whose point is at or above
                    ' two thirds of the top elevation count, and so does every element beyond the
                    ' last point. Example: a top at 90 ft counts elements at 60 ft or higher.
                    If i >= PointCount() OrElse CDbl(_Elevs(i)) >= Ht * 2 / 3 Then
                        Sum += _RisElems.Item(i).OD : N += 1
                    End If
                Next
                ' When no element qualifies, the first element's OD is used.
                If N = 0 Then Return _RisElems.Item(0).OD
                Return Sum / N
            End Function

            ''' <summary>
            ''' Scruton number 2 delta me / (rho D^2), delta = 2 pi Bs, D the mean OD of the top
            ''' third.
            ''' </summary>
            Public Function Calc_Sc(ByRef Output As clsOutput_Collection, ByVal Units As String) As Double
                Dim D As Double = TopThirdOD()
                ' Me1 computes the equivalent mass with averaged phi unless a value is already
                ' cached or set.
                Dim me_ As Double = Me1
                Dim Sc As Double = 0
                ' The two factors of 2 give 4 pi Bs me / (rho D^2). Example: Bs 0.002, me 50
                ' lb/ft, rho 0.0765 lb/ft^3 and D 2 ft give about 4.11. A zero diameter or air
                ' density gives 0.
                If D > 0 And AirDens > 0 Then Sc = 2 * (2 * PI * Bs) * me_ / (AirDens * D * D)
                If Output IsNot Nothing Then
                    Output.Add("Sc", "Scruton number, 2 (2 pi Bs) me / (rho D^2)", Sc, Units, Unit_None3)
                End If
                Return Sc
            End Function

            Public Function MaxMode_Y_Index() As Integer
                Dim N As Integer = 0, V As Double = 0
                MaxMode(N, V)
                Return N
            End Function

            ''' <summary>Index and value of the largest absolute shape value.</summary>
            Public Sub MaxMode(ByRef N As Integer, ByRef MaxValue As Double)
                ' Only a strictly larger absolute value replaces the current one, so the first of
                ' equal peaks wins; an all-zero shape gives index 0 and value 0. MaxValue keeps
                ' its sign.
                N = 0 : MaxValue = 0
                For i As Integer = 0 To _NormalizedModeShapeList.Count - 1
                    If Abs(Phi(i)) > Abs(MaxValue) Then
                        MaxValue = Phi(i)
                        N = i
                    End If
                Next
            End Sub

            ''' <summary>Elevations (ft) where the mode shape crosses zero; IncludeEnds adds the two end points, which bound the end spans.</summary>
            Public Function Find_Nodes(Optional ByVal IncludeEnds As Boolean = False) As ArrayList
                Dim L As New ArrayList
                Dim n As Integer = PointCount()
                ' With IncludeEnds the first point is added here only when phi is not 0 there; a
                ' zero first point is added by the loop instead, so it is never listed twice.
                If IncludeEnds AndAlso n > 0 AndAlso Phi(0) <> 0 Then L.Add(CDbl(_Elevs(0)))
                For i As Integer = 0 To n - 2
                    Dim a As Double = Phi(i), b As Double = Phi(i + 1)
                    Dim ea As Double = CDbl(_Elevs(i)), eb As Double = CDbl(_Elevs(i + 1))
                    ' A point exactly at zero is a node; the first point counts only with
                    ' IncludeEnds. The loop never tests the last point for zero.
                    If a = 0 Then
                        If i > 0 OrElse IncludeEnds Then L.Add(ea)
                    ElseIf a * b < 0 Then
                        ' Sign change inside the segment: the zero is placed by linear
                        ' interpolation. Example: elevations 100 and 90 with phi 0.2 and -0.2 give
                        ' 95.
                        L.Add(ea + (eb - ea) * a / (a - b))
                    End If
                Next
                ' The last point is added whatever its phi value.
                If IncludeEnds AndAlso n > 0 Then L.Add(CDbl(_Elevs(n - 1)))
                Return L
            End Function

            ''' <summary>Elevations (ft) of the local peaks of the absolute mode shape.</summary>
            Public Function Find_AntiNodes() As ArrayList
                Dim L As New ArrayList
                Dim n As Integer = PointCount()
                ' A point is a peak when its absolute value is at least that of both neighbours;
                ' an end point has one neighbour, the missing side counting 0. Equal neighbouring
                ' values each count, so a flat top lists several elevations, and zero points are
                ' skipped.
                For i As Integer = 0 To n - 1
                    Dim v As Double = Abs(Phi(i))
                    If v = 0 Then Continue For
                    Dim Up As Double = 0, Dn As Double = 0
                    If i > 0 Then Up = Abs(Phi(i - 1))
                    If i < n - 1 Then Dn = Abs(Phi(i + 1))
                    If v >= Up AndAlso v >= Dn Then L.Add(CDbl(_Elevs(i)))
                Next
                Return L
            End Function

            Public Function Clone() As clsDynMode
                ' The three lists are copied so their contents can change on their own; RisElems,
                ' StaticLoads and FatigueLoads stay shared with this mode, and the cached masses
                ' are copied as they are.
                Dim C As clsDynMode = CType(Me.MemberwiseClone(), clsDynMode)
                C._NormalizedModeShapeList = CType(_NormalizedModeShapeList.Clone, ArrayList)
                C._Elevs = CType(_Elevs.Clone, ArrayList)
                C._MassPerLength = CType(_MassPerLength.Clone, ArrayList)
                Return C
            End Function
        End Class

        Public Class clsDynMode_Collection
            Inherits CollectionBase

            Default Public Property Item(ByVal index As Integer) As clsDynMode
                Get
                    Return CType(List.Item(index), clsDynMode)
                End Get
                Set(ByVal value As clsDynMode)
                    List.Item(index) = value
                End Set
            End Property

            Public Sub Add(ByVal Mode As clsDynMode)
                List.Add(Mode)
            End Sub

            ''' <summary>Mode with the lowest frequency above zero (Nothing when there is none).</summary>
            Public Function MinFreqMode() As clsDynMode
                Dim Best As clsDynMode = Nothing
                For Each M As clsDynMode In List
                    ' Modes that are Nothing or have no positive frequency are skipped.
                    If M Is Nothing OrElse M.Frequency <= 0 Then Continue For
                    If Best Is Nothing OrElse M.Frequency < Best.Frequency Then Best = M
                Next
                ' When no mode qualifies the first item is returned as it is, which may have zero
                ' frequency; an empty collection gives Nothing.
                If Best Is Nothing AndAlso List.Count > 0 Then Best = CType(List.Item(0), clsDynMode)
                Return Best
            End Function

            ''' <summary>The first (fundamental) mode: mode number 1, or the lowest frequency.</summary>
            Public Function MinPeriodFirstMode() As clsDynMode
                ' The first mode numbered 1 in list order wins; only without one does the
                ' frequency search run.
                For Each M As clsDynMode In List
                    If M IsNot Nothing AndAlso M.ModeNum = 1 Then Return M
                Next
                Return MinFreqMode()
            End Function

            ''' <summary>
            ''' Table of the vortex results of all modes held. MinRef receives the index of the
            ''' governing mode: the one with the lowest critical velocity above zero.
            ''' </summary>
            Public Function Vortex_Shedding_Summary(ByRef MinRef As Integer, ByVal Units As String, ByRef TOC As clsTOC_Collection,
                                                    ByVal ShowDefl As Boolean, ByVal ShowCycles As Boolean, ByVal ShowStatus As Boolean,
                                                    Optional ByVal ShowComment As Boolean = True, Optional ByVal ShowMass As Boolean = False,
                                                    Optional ByVal ShowDamping As Boolean = True) As clsOutput_Collection
                Dim Output As New clsOutput_Collection
                ' MinRef stays 0 when no mode has a critical velocity above 0; equal velocities
                ' keep the earlier mode.
                MinRef = 0
                Dim MinV As Double = Double.MaxValue
                Dim arNum As New ArrayList, arMode As New ArrayList, arFreq As New ArrayList, arBs As New ArrayList, arVcr As New ArrayList
                Dim arDefl As New ArrayList, arAllow As New ArrayList, arStat As New ArrayList, arCyc As New ArrayList, arCom As New ArrayList, arMass As New ArrayList
                For i As Integer = 0 To List.Count - 1
                    Dim M As clsDynMode = CType(List.Item(i), clsDynMode)
                    If M.Vcr > 0 AndAlso M.Vcr < MinV Then
                        MinV = M.Vcr
                        MinRef = i
                    End If
                    arNum.Add(i + 1)
                    arMode.Add(M.ModeNum)
                    arFreq.Add(M.Frequency)
                    arBs.Add(M.Bs)
                    arVcr.Add(M.Vcr)
                    arDefl.Add(M.Deflection)
                    arAllow.Add(M.DeflAllow)
                    arStat.Add(M.Status)
                    ' NumCycles is converted to Double for the table column.
                    arCyc.Add(CDbl(M.NumCycles))
                    arCom.Add(M.Comment)
                    ' Reading ReducedMass computes and caches it on any mode without a value yet,
                    ' even when the mass column is hidden.
                    arMass.Add(M.ReducedMass)
                Next
                Dim T As New clsTableData
                With T
                    .Cols.AddCol("Case", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, arNum, "ENGLISH", Units)
                    .Cols.AddCol("Mode", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, arMode, "ENGLISH", Units)
                    .Cols.AddCol("Frequency", "", Unit_Hz, HorizontalAlignment.Right, HorizontalAlignment.Center, arFreq, "ENGLISH", Units)
                    If ShowDamping Then .Cols.AddCol("Bs", "", Unit_None4, HorizontalAlignment.Right, HorizontalAlignment.Center, arBs, "ENGLISH", Units)
                    .Cols.AddCol("Vcr", "", Unit_Velocity, HorizontalAlignment.Right, HorizontalAlignment.Center, arVcr, "ENGLISH", Units)
                    If ShowMass Then .Cols.AddCol("Mr", "", Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, arMass, "ENGLISH", Units)
                    If ShowDefl Then
                        .Cols.AddCol("Deflection", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, arDefl, "ENGLISH", Units)
                        .Cols.AddCol("Allowable", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, arAllow, "ENGLISH", Units)
                    End If
                    If ShowCycles Then .Cols.AddCol("Cycles", "", Unit_Sci2, HorizontalAlignment.Right, HorizontalAlignment.Center, arCyc, "ENGLISH", Units)
                    If ShowStatus Then .Cols.AddCol("Status", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, arStat, "ENGLISH", Units)
                    If ShowComment Then .Cols.AddCol("Comment", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, arCom, "ENGLISH", Units)
                    .SetAll("Vortex Shedding Summary", "Vortex Shedding Summary", "", 12, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                    ' The note shows MinRef + 1 so it matches the 1-based Case column.
                    .AddNote("Governing case (lowest critical velocity): " & (MinRef + 1).ToString)
                End With
                Output.AddTable(T, TOC)
                Output.AddBlank()
                Return Output
            End Function

            Public Function Clone() As clsDynMode_Collection
                Dim C As New clsDynMode_Collection
                For Each M As clsDynMode In List
                    ' Each mode goes through clsDynMode.Clone, so shape, elevation and mass lists
                    ' are copied per mode.
                    C.Add(M.Clone)
                Next
                Return C
            End Function
        End Class
#End Region

    End Module

End Namespace
