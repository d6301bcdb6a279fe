' Holds the loads applied to the FE model and the riser loads by elevation that produce them.
' clsRisMembJointLoad_Collection keeps joint loads (lb) at an elevation and uniform loads (lb/ft)
' over an elevation range, each with a new and a corroded value. ConvertToMembJointLoads reads the
' riser members and joints of a clsRisFEA and turns those loads into a clsMembJointLoad_Collection
' of joint loads (lb) by joint number and uniform loads (lb/in) by member number. That collection
' then sums loads per joint or member, lumps them into effective weights, and builds an output
' table. The LoadingType string set from the two constants below decides which kind each record
' is.
Imports System.Math
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.Meca_FEA

Namespace MecaLibrary

    ''' <summary>
    ''' Loads on the FE model: joint loads (lb) and uniform member loads (lb/in), and the riser
    ''' loads given by elevation (lb and lb/ft) that are turned into them.
    ''' </summary>
    Public Module MembJointLoads

        ''' <summary>
        ''' Marks a uniform member load. IsJointLoad below tests only against
        ''' LoadingType_AdditionMass, so any other string, this one or not, is summed and printed as
        ''' a member load.
        ''' </summary>
        Public Const LoadingType_ContentMass As String = "Uniform Load"
        Public Const LoadingType_AdditionMass As String = "Joint Load"

        ''' <summary>N/m to lb/ft.</summary>
        Private Const lbft_per_Nm As Double = 0.0685218

#Region "FE model loads"
        Public Class clsMembJointLoad
            Private _Name As String = ""
            Private _Number As Integer
            ''' <summary>
            ''' A new record is a joint load until LoadingType is set.
            ''' </summary>
            Private _LoadingType As String = LoadingType_AdditionMass
            ''' <summary>
            ''' Load is in lb for a joint load and lb/in for a uniform load; nothing here converts
            ''' between the two.
            ''' </summary>
            Private _Load As Double
            Private _Comments As String = ""

            Public Property Name() As String
                Get
                    Return _Name
                End Get
                Set(ByVal value As String)
                    _Name = value
                End Set
            End Property
            ''' <summary>Joint number for a joint load, member number for a uniform load.</summary>
            Public Property Number() As Integer
                Get
                    Return _Number
                End Get
                Set(ByVal value As Integer)
                    _Number = value
                End Set
            End Property
            ''' <summary>LoadingType_AdditionMass (joint, lb) or LoadingType_ContentMass (member, lb/in).</summary>
            Public Property LoadingType() As String
                Get
                    Return _LoadingType
                End Get
                Set(ByVal value As String)
                    _LoadingType = value
                End Set
            End Property
            Public Property Load() As Double
                Get
                    Return _Load
                End Get
                Set(ByVal value As Double)
                    _Load = value
                End Set
            End Property
            Public Property Comments() As String
                Get
                    Return _Comments
                End Get
                Set(ByVal value As String)
                    _Comments = value
                End Set
            End Property

            Public ReadOnly Property IsJointLoad() As Boolean
                Get
                    Return _LoadingType = LoadingType_AdditionMass
                End Get
            End Property

            ''' <summary>
            ''' Every field is a String or a Double, so the memberwise copy shares no mutable state
            ''' with the original.
            ''' </summary>
            Public Function Clone() As clsMembJointLoad
                Return CType(Me.MemberwiseClone(), clsMembJointLoad)
            End Function
        End Class

        Public Class clsMembJointLoad_Collection
            Inherits CollectionBase

            Default Public Property Item(ByVal index As Integer) As clsMembJointLoad
                Get
                    Return CType(List.Item(index), clsMembJointLoad)
                End Get
                Set(ByVal value As clsMembJointLoad)
                    List.Item(index) = value
                End Set
            End Property

            Public Sub Add(ByVal Load As clsMembJointLoad)
                List.Add(Load)
            End Sub

            Public Sub Add(ByVal Loads As clsMembJointLoad_Collection)
                ' A Nothing collection adds nothing. Otherwise the same load objects are added,
                ' not copies, so later edits to them show in both collections.
                If Loads Is Nothing Then Exit Sub
                For Each L As clsMembJointLoad In Loads
                    List.Add(L)
                Next
            End Sub

            ''' <summary>
            ''' Shared by the typed Add methods below, so every record they make has all five fields
            ''' set in one place.
            ''' </summary>
            Private Sub AddLoad(ByVal Name As String, ByVal Number As Integer, ByVal LoadingType As String, ByVal Load As Double, ByVal Comments As String)
                Dim L As New clsMembJointLoad
                L.Name = Name
                L.Number = Number
                L.LoadingType = LoadingType
                L.Load = Load
                L.Comments = Comments
                List.Add(L)
            End Sub

            Public Sub AddJointLd(ByVal Name As String, ByVal JointNum As Integer, ByVal PointLoad_lb As Double, Optional ByVal Comments As String = "")
                AddLoad(Name, JointNum, LoadingType_AdditionMass, PointLoad_lb, Comments)
            End Sub

            Public Sub AddMembUni_lb_per_in(ByVal Name As String, ByVal MemNum As Integer, ByVal lb_per_in As Double, Optional ByVal Comments As String = "")
                AddLoad(Name, MemNum, LoadingType_ContentMass, lb_per_in, Comments)
            End Sub

            Public Sub AddMembUni_lb_per_ft(ByVal Name As String, ByVal MemNum As Integer, ByVal lb_per_ft As Double, Optional ByVal Comments As String = "")
                ' Converts to lb/in by dividing by 12: 24 lb/ft is stored as 2 lb/in.
                AddMembUni_lb_per_in(Name, MemNum, lb_per_ft / 12, Comments)
            End Sub

            Public Sub AddMembUni_N_per_m(ByVal Name As String, ByVal MemNum As Integer, ByVal N_per_m As Double, Optional ByVal Comments As String = "")
                AddMembUni_lb_per_ft(Name, MemNum, N_per_m * lbft_per_Nm, Comments)
            End Sub

            Public Function Clone() As clsMembJointLoad_Collection
                Dim C As New clsMembJointLoad_Collection
                ' Each load is cloned, so changing a load in the copy leaves this collection
                ' unchanged.
                For Each L As clsMembJointLoad In List
                    C.Add(L.Clone)
                Next
                Return C
            End Function

            ''' <summary>Sum of the uniform loads on a member, lb/in.</summary>
            Public Function MembUniLoad_lb_per_in(ByVal MembNum As Integer) As Double
                ' Joint loads are skipped, and several uniform loads on one member add up. A
                ' member with none gives 0.
                Dim S As Double = 0
                For Each L As clsMembJointLoad In List
                    If Not L.IsJointLoad AndAlso L.Number = MembNum Then S += L.Load
                Next
                Return S
            End Function

            ''' <summary>Sum of the joint loads on a joint, lb.</summary>
            Public Function JointLoad_lb(ByVal JointNum As Integer) As Double
                ' Only joint loads on that joint are added. A joint with none gives 0.
                Dim S As Double = 0
                For Each L As clsMembJointLoad In List
                    If L.IsJointLoad AndAlso L.Number = JointNum Then S += L.Load
                Next
                Return S
            End Function

            ''' <summary>
            ''' Weight per length (lb/in) that a member carries: its own uniform loads
            ''' (IncludeUniform) and, with IncludeJoints, the share of the joint loads at its ends
            ''' in proportion to its length among the members meeting there.
            ''' </summary>
            Public Function EffMembMass_lb_per_in(ByVal MembNum As Integer, ByVal Members As clsMemb_Collection, ByVal Joints As clsJoint_Collection,
                                                  Optional ByVal IncludeJoints As Boolean = True, Optional ByVal IncludeUniform As Boolean = True) As Double
                ' A member that is not found, or has no positive length, gives 0; this also guards
                ' the division by M.Length below.
                Dim M As clsMemb = Members.FindInst(MembNum)
                If M Is Nothing OrElse M.Length <= 0 Then Return 0
                Dim W As Double = 0
                If IncludeUniform Then W = MembUniLoad_lb_per_in(MembNum)
                If IncludeJoints Then
                    ' Both end joints are visited. The member list is searched each time, so the
                    ' cost grows with the number of members times two.
                    For Each JN As Integer In New Integer() {M.JointStart, M.JointEnd}
                        Dim P As Double = JointLoad_lb(JN)
                        ' A joint with no load adds nothing, and its member lengths are not
                        ' summed.
                        If P = 0 Then Continue For
                        Dim SumL As Double = 0
                        ' The sum includes M itself, because M always meets at JN.
                        For Each O As clsMemb In Members
                            If O.JointStart = JN Or O.JointEnd = JN Then SumL += O.Length
                        Next
                        ' Gives M the share M.Length/SumL of P, spread over M's length, which
                        ' reduces to P/SumL. For example, 120 lb at a joint where this 60-length
                        ' member meets a 40-length one gives SumL 100: 72 lb over 60, or 1.2
                        ' lb/in.
                        If SumL > 0 Then W += P * (M.Length / SumL) / M.Length
                    Next
                End If
                Return W
            End Function

            ''' <summary>Lumped weight at a joint (lb): its joint loads and half of each attached member's uniform load.</summary>
            Public Function EffJointMass_lb(ByVal joint As Integer, ByVal JointList As clsJoint_Collection, ByVal MembList As clsMemb_Collection) As Double
                ' Starts from the joint's own point loads. Each member that touches the joint then
                ' adds half of its uniform load times its length, for example 0.5 lb/in over 100
                ' adds 25 lb.
                Dim W As Double = JointLoad_lb(joint)
                For Each M As clsMemb In MembList
                    ' The Or is tested once per member, so a member with both ends at this joint
                    ' still adds only one half.
                    If M.JointStart = joint Or M.JointEnd = joint Then
                        W += MembUniLoad_lb_per_in(M.Num) * M.Length / 2
                    End If
                Next
                Return W
            End Function

            ''' <summary>Table of the loads: joint loads in lb, uniform member loads in lb/ft, with elevations.</summary>
            Public Function Output(ByVal FEA As Meca_RisFEA.clsRisFEA, ByVal Elev_Adj As Double,
                                   Optional ByVal Title As String = "", Optional ByVal SubTitle As String = "", Optional ByVal Note As String = "",
                                   Optional ByVal Units As String = "ENGLISH", Optional ByRef TOC As clsTOC_Collection = Nothing) As clsOutput_Collection
                Dim Out As New clsOutput_Collection
                ' One list per column, filled in step with each load, so every column ends up with
                ' the same number of rows.
                Dim arName As New ArrayList, arType As New ArrayList, arNum As New ArrayList, arElev As New ArrayList
                Dim arUni As New ArrayList, arPt As New ArrayList, arTot As New ArrayList
                Dim Total As Double = 0
                For Each L As clsMembJointLoad In List
                    arName.Add(L.Name)
                    arNum.Add(L.Number)
                    Dim Elev As Double = 0
                    Dim F As Double
                    If L.IsJointLoad Then
                        arType.Add("Joint")
                        ' The elevation comes from the model's joint. A joint or member number not
                        ' found in FEA leaves Elev at 0 before Elev_Adj is added.
                        Dim J As clsJoint = FEA.Joints.FindInst(L.Number)
                        If J IsNot Nothing Then Elev = FEA.Elevation_ft(J)
                        arUni.Add(0.0)
                        arPt.Add(L.Load)
                        ' A joint load's total is the load itself.
                        F = L.Load
                    Else
                        arType.Add("Member")
                        Dim M As clsMemb = FEA.Members.FindInst(L.Number)
                        Dim Len As Double = 0
                        If M IsNot Nothing Then
                            Len = M.Length
                            Dim J1 As clsJoint = FEA.Joints.FindInst(M.JointStart)
                            Dim J2 As clsJoint = FEA.Joints.FindInst(M.JointEnd)
                            ' A member load is placed at the mean elevation of its two end joints,
                            ' and only when both joints are found.
                            If J1 IsNot Nothing And J2 IsNot Nothing Then Elev = (FEA.Elevation_ft(J1) + FEA.Elevation_ft(J2)) / 2
                        End If
                        ' The stored lb/in is shown as lb/ft (×12). The total is the load per
                        ' length times the member's Length, which is 0 when the member is not
                        ' found.
                        arUni.Add(L.Load * 12)
                        arPt.Add(0.0)
                        F = L.Load * Len
                    End If
                    ' Elev_Adj shifts every row's elevation by the same amount.
                    arElev.Add(Elev + Elev_Adj)
                    arTot.Add(F)
                    Total += F
                Next
                ' The closing row holds the grand total. Its other cells are empty strings so that
                ' every column keeps the same row count.
                arName.Add("Total") : arType.Add("") : arNum.Add("") : arElev.Add("") : arUni.Add("") : arPt.Add("") : arTot.Add(Total)
                Dim T As New clsTableData
                With T
                    ' Each column gives its values in ENGLISH units and passes Units as the wanted
                    ' unit system.
                    .Cols.AddCol("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, arName, "ENGLISH", Units)
                    .Cols.AddCol("Type", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, arType, "ENGLISH", Units)
                    .Cols.AddCol("Number", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, arNum, "ENGLISH", Units)
                    .Cols.AddCol("Elev", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, arElev, "ENGLISH", Units)
                    .Cols.AddCol("Uniform", "", Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, arUni, "ENGLISH", Units)
                    .Cols.AddCol("Point", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arPt, "ENGLISH", Units)
                    .Cols.AddCol("Total", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arTot, "ENGLISH", Units)
                    ' Trim leaves an empty string when both Title and SubTitle are empty, and the
                    ' default heading is then used.
                    Dim Hdr As String = Trim(Title & " " & SubTitle)
                    If Hdr = "" Then Hdr = "Member and Joint Loads"
                    .SetAll(Hdr, Hdr, Note, 7, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                End With
                ' TOC is passed on by reference to the output collection along with the table.
                Out.AddTable(T, TOC)
                Out.AddBlank()
                Return Out
            End Function

            ''' <summary>
            ''' Gives the same result as Output with the same arguments.
            ''' </summary>
            Public Function Generate_Output(ByVal FEA As Meca_RisFEA.clsRisFEA, ByVal Elev_Adj As Double,
                                            Optional ByVal Title As String = "", Optional ByVal SubTitle As String = "", Optional ByVal Note As String = "",
                                            Optional ByVal Units As String = "ENGLISH", Optional ByRef TOC As clsTOC_Collection = Nothing) As clsOutput_Collection
                Return Output(FEA, Elev_Adj, Title, SubTitle, Note, Units, TOC)
            End Function
        End Class
#End Region

#Region "Riser loads by elevation"
        ''' <summary>
        ''' A riser load by elevation: a joint load (lb) at Elev or a uniform load (lb/ft) between
        ''' ElevBot and ElevTop, each with a new and a corroded value.
        ''' </summary>
        Public Class clsRisMembJointLoad
            Private _Desc As String = ""
            ''' <summary>
            ''' LoadingType chooses joint or uniform. LoadType (below) is only a label that is
            ''' carried along.
            ''' </summary>
            Private _LoadingType As String = LoadingType_AdditionMass
            Private _Elev As Double
            ''' <summary>
            ''' ElevTop and ElevBot bound a uniform load. For a joint load both equal Elev.
            ''' </summary>
            Private _ElevTop As Double
            Private _ElevBot As Double
            Private _JtLoad As Double
            ''' <summary>
            ''' The corroded values are chosen by Uniform and Joint when Corroded is True.
            ''' </summary>
            Private _JtLoad_Corroded As Double
            Private _UniformLoad As Double
            Private _UniformLoad_Corroded As Double
            Private _LoadType As String = ""

            Public Property Desc() As String
                Get
                    Return _Desc
                End Get
                Set(ByVal value As String)
                    _Desc = value
                End Set
            End Property
            Public Property LoadingType() As String
                Get
                    Return _LoadingType
                End Get
                Set(ByVal value As String)
                    _LoadingType = value
                End Set
            End Property
            ''' <summary>Elevation of a joint load, ft.</summary>
            Public Property Elev() As Double
                Get
                    Return _Elev
                End Get
                Set(ByVal value As Double)
                    _Elev = value
                End Set
            End Property
            Public Property ElevTop() As Double
                Get
                    Return _ElevTop
                End Get
                Set(ByVal value As Double)
                    _ElevTop = value
                End Set
            End Property
            Public Property ElevBot() As Double
                Get
                    Return _ElevBot
                End Get
                Set(ByVal value As Double)
                    _ElevBot = value
                End Set
            End Property
            ''' <summary>Joint load, lb (new).</summary>
            Public Property JtLoad() As Double
                Get
                    Return _JtLoad
                End Get
                Set(ByVal value As Double)
                    _JtLoad = value
                End Set
            End Property
            Public Property JtLoad_Corroded() As Double
                Get
                    Return _JtLoad_Corroded
                End Get
                Set(ByVal value As Double)
                    _JtLoad_Corroded = value
                End Set
            End Property
            ''' <summary>Uniform load, lb/ft (new).</summary>
            Public Property UniformLoad() As Double
                Get
                    Return _UniformLoad
                End Get
                Set(ByVal value As Double)
                    _UniformLoad = value
                End Set
            End Property
            Public Property UniformLoad_Corroded() As Double
                Get
                    Return _UniformLoad_Corroded
                End Get
                Set(ByVal value As Double)
                    _UniformLoad_Corroded = value
                End Set
            End Property
            ''' <summary>Load case the load belongs to (Dead, Live, ...).</summary>
            Public Property LoadType() As String
                Get
                    Return _LoadType
                End Get
                Set(ByVal value As String)
                    _LoadType = value
                End Set
            End Property

            ''' <summary>
            ''' Returns the uniform load in lb/ft for the chosen state. A joint load made by
            ''' AddJointLd has 0 here.
            ''' </summary>
            Public Function Uniform(ByVal Corroded As Boolean) As Double
                If Corroded Then Return _UniformLoad_Corroded Else Return _UniformLoad
            End Function

            ''' <summary>
            ''' Returns the joint load in lb for the chosen state. A uniform load made by
            ''' AddMembUni_lb_per_ft has 0 here.
            ''' </summary>
            Public Function Joint(ByVal Corroded As Boolean) As Double
                If Corroded Then Return _JtLoad_Corroded Else Return _JtLoad
            End Function

            ''' <summary>
            ''' Every field is a String or a Double, so the copy shares nothing mutable with the
            ''' original.
            ''' </summary>
            Public Function Clone() As clsRisMembJointLoad
                Return CType(Me.MemberwiseClone(), clsRisMembJointLoad)
            End Function
        End Class

        Public Class clsRisMembJointLoad_Collection
            Inherits CollectionBase

            Default Public Property Item(ByVal index As Integer) As clsRisMembJointLoad
                Get
                    Return CType(List.Item(index), clsRisMembJointLoad)
                End Get
                Set(ByVal value As clsRisMembJointLoad)
                    List.Item(index) = value
                End Set
            End Property

            Public Sub Add(ByVal Load As clsRisMembJointLoad)
                List.Add(Load)
            End Sub

            ''' <summary>Joint load (lb) at an elevation (ft), new and corroded values.</summary>
            Public Sub AddJointLd(ByVal Desc As String, ByVal Elev As Double, ByVal Load_lb As Double, ByVal LoadType As String, ByVal Load_lb_Corroded As Double)
                Dim L As New clsRisMembJointLoad
                L.Desc = Desc
                L.LoadingType = LoadingType_AdditionMass
                L.Elev = Elev
                ' Top and bottom are set to the joint's elevation, so the record reads as a
                ' zero-length range too.
                L.ElevTop = Elev
                L.ElevBot = Elev
                L.JtLoad = Load_lb
                L.JtLoad_Corroded = Load_lb_Corroded
                L.LoadType = LoadType
                List.Add(L)
            End Sub

            ''' <summary>Uniform load (lb/ft) between two elevations (ft, either order), new and corroded values.</summary>
            Public Sub AddMembUni_lb_per_ft(ByVal Desc As String, ByVal Elev1 As Double, ByVal Elev2 As Double, ByVal lb_per_ft As Double, ByVal LoadType As String, ByVal lb_per_ft_Corroded As Double)
                Dim L As New clsRisMembJointLoad
                L.Desc = Desc
                L.LoadingType = LoadingType_ContentMass
                ' The elevations are sorted, so callers may pass them in either order. Elev takes
                ' the top.
                L.ElevTop = Max(Elev1, Elev2)
                L.ElevBot = Min(Elev1, Elev2)
                L.Elev = L.ElevTop
                L.UniformLoad = lb_per_ft
                L.UniformLoad_Corroded = lb_per_ft_Corroded
                L.LoadType = LoadType
                List.Add(L)
            End Sub

            Public Function Clone() As clsRisMembJointLoad_Collection
                Dim C As New clsRisMembJointLoad_Collection
                For Each L As clsRisMembJointLoad In List
                    ' Each load is cloned, so edits to the copy leave this collection unchanged.
                    C.Add(L.Clone)
                Next
                Return C
            End Function

            ''' <summary>
            ''' Mean weight per length (lb/ft) between two elevations (ft): uniform loads by their
            ''' overlap and joint loads that fall in the range, over the length of the range.
            ''' </summary>
            Public Function Avg_Weight_of_Range(ByVal Elev1 As Double, ByVal Elev2 As Double, Optional ByVal Corroded As Boolean = False) As Double
                Dim Top As Double = Max(Elev1, Elev2), Bot As Double = Min(Elev1, Elev2)
                Dim Len As Double = Top - Bot
                ' An empty or zero-length range returns 0, which avoids dividing by zero at the
                ' end.
                If Len <= 0 Then Return 0
                Dim W As Double = 0
                For Each L As clsRisMembJointLoad In List
                    ' Here only LoadingType_ContentMass counts as uniform, and any other string is
                    ' treated as a joint load.
                    If L.LoadingType = LoadingType_ContentMass Then
                        Dim Ov As Double = Min(Top, L.ElevTop) - Max(Bot, L.ElevBot)
                        ' A uniform load adds its lb/ft times the length it shares with the range.
                        ' A load that only touches the range adds nothing.
                        If Ov > 0 Then W += L.Uniform(Corroded) * Ov
                    Else
                        ' A joint load counts when it lies inside the range or on either end of
                        ' it.
                        If L.Elev >= Bot AndAlso L.Elev <= Top Then W += L.Joint(Corroded)
                    End If
                Next
                ' For example, over 10–30 ft, 10 lb/ft from 0–20 ft adds 100 lb and 50 lb at 25 ft
                ' adds 50 lb. The result is 150 / 20 = 7.5 lb/ft.
                Return W / Len
            End Function

            ''' <summary>Mean weight per length (lb/ft) over the height of one riser element.</summary>
            Public Function Avg_Weight_of_RisElem(ByVal RisElem As Riser_Elements.clsRisElem, ByVal RisElems As Riser_Elements.clsRisElem_Collection, Optional ByVal Corroded As Boolean = False) As Double
                Dim Top As Double = RisElem.Elev
                ' The element spans from its own Elev down to the bottom that the collection gives
                ' for it. Avg_Weight_of_Range sorts the two ends itself.
                Dim Bot As Double = RisElems.ElBot(RisElem)
                Return Avg_Weight_of_Range(Top, Bot, Corroded)
            End Function

            ''' <summary>
            ''' Turns the loads by elevation into loads on the riser members and joints of the
            ''' model (new or corroded values after FEA.Config). A uniform load goes on every riser
            ''' member it overlaps, in proportion to the overlap; a joint load goes on the riser
            ''' joint nearest its elevation (a load above the riser goes on its top joint).
            ''' IncludeTopMassOffsets is accepted for the lift models, which need nothing more here.
            ''' </summary>
            Public Function ConvertToMembJointLoads(ByVal FEA As Meca_RisFEA.clsRisFEA, Optional ByVal IncludeTopMassOffsets As Boolean = False) As clsMembJointLoad_Collection
                Dim Result As New clsMembJointLoad_Collection
                Dim Corroded As Boolean = False
                ' With no Config, the new (uncorroded) values are used.
                If FEA.Config IsNot Nothing Then Corroded = FEA.Config.Corroded
                Dim RisMembs As List(Of clsMemb) = FEA.Riser_Members()
                Dim RisJoints As List(Of clsJoint) = FEA.Riser_Joints()
                For Each L As clsRisMembJointLoad In List
                    If L.LoadingType = LoadingType_ContentMass Then
                        Dim w As Double = L.Uniform(Corroded)
                        ' A zero load for the chosen state adds no record.
                        If w = 0 Then Continue For
                        For Each M As clsMemb In RisMembs
                            Dim e1 As Double = FEA.Elevation_ft(FEA.Joints.FindInst(M.JointStart))
                            Dim e2 As Double = FEA.Elevation_ft(FEA.Joints.FindInst(M.JointEnd))
                            Dim mTop As Double = Max(e1, e2), mBot As Double = Min(e1, e2)
                            ' Members with no height are skipped, which keeps the division below
                            ' finite.
                            If mTop - mBot <= 0 Then Continue For
                            Dim Ov As Double = Min(mTop, L.ElevTop) - Max(mBot, L.ElevBot)
                            ' The small tolerance drops overlaps that only touch or come from
                            ' rounding.
                            If Ov <= 0.0000001 Then Continue For
                            ' Scales w by the member's overlapped fraction, so the member gets a
                            ' total of w×Ov. For example, 12 lb/ft over 15–40 ft on a member from
                            ' 10 to 20 ft gives 12×5/10 = 6 lb/ft on the whole member. The value
                            ' is stored in lb/in, and LoadType goes into Comments.
                            Result.AddMembUni_lb_per_ft(L.Desc, M.Num, w * Ov / (mTop - mBot), L.LoadType)
                        Next
                    Else
                        Dim P As Double = L.Joint(Corroded)
                        ' A zero load, or a model with no riser joints, adds no record. The guard
                        ' also keeps Best from being used unset.
                        If P = 0 OrElse RisJoints.Count = 0 Then Continue For
                        Dim Best As clsJoint = Nothing
                        Dim BestD As Double = Double.MaxValue
                        For Each J As clsJoint In RisJoints
                            Dim D As Double = Abs(FEA.Elevation_ft(J) - L.Elev)
                            ' The strict < keeps the first joint found when two are equally near.
                            ' A load above or below the riser lands on the nearest end joint.
                            If D < BestD Then BestD = D : Best = J
                        Next
                        ' The point load keeps its lb value, and LoadType goes into Comments.
                        Result.AddJointLd(L.Desc, Best.Num, P, L.LoadType)
                    End If
                Next
                Return Result
            End Function
        End Class
#End Region

    End Module

End Namespace
