' Holds primary loads, the factors that scale them and the load combinations built from them, and
' turns one combination into a single column of combined joint forces. Each clsLoadCombo owns its
' clsLoadFac_Collection and shares references to a clsLoadPrimary_Collection and a configuration;
' LoadMatrix walks the primaries, gets each one's factor through Factor_For_Primary, which matches
' a factor by the exact type or by the family from LoadType_Family, then adds the scaled and
' rotated forces. Type names are compared through SameType everywhere, so case and surrounding
' spaces do not matter. The combination collection saves and restores itself as keyed lines
' through LineIO, but the primaries and configuration are not written, so PrimaryLoads must be
' assigned again after reading or LoadMatrix returns an empty matrix.
Imports System.Math
Imports Bluebit.MatrixLibrary
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaFileIO

Namespace MecaLibrary

    ''' <summary>
    ''' Primary loads (one load vector each), load factors and load combinations. A combination's
    ''' factors name load types; a factor applies to the primary loads of that type or of the
    ''' family the type belongs to (Wind for Windx and Windz, Seismic for SeisX and SeisZ, Vortex
    ''' for the vortex loads other than fatigue, Oper for Ope, Pre-Stress for the guy
    ''' pre-tension).
    ''' </summary>
    Public Module Meca_Loading

        ''' <summary>The family name of a primary load type, "" when it has none.</summary>
        Friend Function LoadType_Family(ByVal LoadType As String) As String
            ' Trimming and upper-casing make the tests ignore case and spaces. Prefix tests catch
            ' more than the two named types: "WindStatic" also starts with WIND and "SeismicVer"
            ' with SEIS, so they fall in Wind and Seismic. "VORTEX FATIGUE" must be tested before
            ' the VORTEX prefix, or fatigue would fall in Vortex. Example: " windz " gives "Wind",
            ' "Vortex Fatigue" gives "".
            Dim T As String = UCase(Trim(LoadType))
            If T.StartsWith("WIND") Then Return "Wind"
            If T.StartsWith("SEIS") Then Return "Seismic"
            If T = "VORTEX FATIGUE" Then Return ""
            If T.StartsWith("VORTEX") Then Return "Vortex"
            If T = "OPE" Then Return "Oper"
            If T = "FTPRE" Or T = "GUYS" Or T = "GUYCLD" Then Return "Pre-Stress"
            If T = "LIFTPIN" Then Return "HorLift"
            Return ""
        End Function

        ''' <summary>
        ''' Case-insensitive after trimming both sides; VB Trim turns Nothing into "", so Nothing
        ''' and "" compare equal.
        ''' </summary>
        Friend Function SameType(ByVal A As String, ByVal B As String) As Boolean
            Return String.Compare(Trim(A), Trim(B), True) = 0
        End Function

        ''' <summary>Adds LoadType to L unless a load type of the same name is there.</summary>
        Private Sub AddUniqueType(ByVal L As ArrayList, ByVal LoadType As String)
            ' A linear scan keeps the list in order of first appearance and keeps the first
            ' spelling seen, so "Wind" then "WIND" leaves only "Wind".
            For Each S As String In L
                If SameType(S, LoadType) Then Exit Sub
            Next
            L.Add(LoadType)
        End Sub

        ''' <summary>A numbered load (primary load or combination) with its short and long descriptions.</summary>
        Public MustInherit Class clsNumberedLoad
            Private _Number As Integer
            Private _Desc_Short As String = ""
            Private _Desc_Long As String = ""

            Public Property Number() As Integer
                Get
                    Return _Number
                End Get
                Set(ByVal value As Integer)
                    _Number = value
                End Set
            End Property
            Public Property Desc_Short() As String
                Get
                    Return _Desc_Short
                End Get
                Set(ByVal value As String)
                    _Desc_Short = value
                End Set
            End Property
            Public Property Desc_Long() As String
                Get
                    Return _Desc_Long
                End Get
                Set(ByVal value As String)
                    _Desc_Long = value
                End Set
            End Property
        End Class

#Region "Load factors"
        ''' <summary>
        ''' One load-type name and its multiplier; the name is matched by SameType, so only its
        ''' spelling, not its case, matters.
        ''' </summary>
        Public Class clsLoadFac
            Private _LoadType As String = ""
            Private _Factor As Double

            Public Property LoadType() As String
                Get
                    Return _LoadType
                End Get
                Set(ByVal value As String)
                    _LoadType = value
                End Set
            End Property
            Public Property Factor() As Double
                Get
                    Return _Factor
                End Get
                Set(ByVal value As Double)
                    _Factor = value
                End Set
            End Property

            ''' <summary>
            ''' A shallow copy is enough because the fields are a string and a double.
            ''' </summary>
            Public Function Clone() As clsLoadFac
                Return CType(Me.MemberwiseClone(), clsLoadFac)
            End Function
        End Class

        Public Class clsLoadFac_Collection
            Inherits CollectionBase

            Default Public Property Item(ByVal index As Integer) As clsLoadFac
                Get
                    Return CType(List.Item(index), clsLoadFac)
                End Get
                Set(ByVal value As clsLoadFac)
                    List.Item(index) = value
                End Set
            End Property

            ''' <summary>
            ''' Duplicate types are accepted; Get_Factor adds them up and Remove_Redundant_Entries
            ''' merges them.
            ''' </summary>
            Public Sub Add(ByVal LoadType As String, ByVal Factor As Double)
                Dim F As New clsLoadFac
                F.LoadType = LoadType
                F.Factor = Factor
                List.Add(F)
            End Sub

            Public Sub AddDead(ByVal Factor As Double)
                Add("Dead", Factor)
            End Sub
            Public Sub AddLive(ByVal Factor As Double)
                Add("Live", Factor)
            End Sub
            Public Sub AddWind(ByVal Factor As Double)
                Add("Wind", Factor)
            End Sub
            ''' <summary>
            ''' "WindStatic" and "SeismicVer" are separate names for Get_Factor, but
            ''' Factor_For_Primary applies a "Wind" or "Seismic" factor to them too, since their
            ''' families are Wind and Seismic.
            ''' </summary>
            Public Sub AddWindStatic(ByVal Factor As Double)
                Add("WindStatic", Factor)
            End Sub
            Public Sub AddSeismic(ByVal Factor As Double)
                Add("Seismic", Factor)
            End Sub
            Public Sub AddSeismicVer(ByVal Factor As Double)
                Add("SeismicVer", Factor)
            End Sub
            Public Sub AddVortex(ByVal Factor As Double)
                Add("Vortex", Factor)
            End Sub
            Public Sub AddOper(ByVal Factor As Double)
                Add("Oper", Factor)
            End Sub

            ''' <summary>Sum of the factors given for a load type (0 when none).</summary>
            Public Function Get_Factor(ByVal LoadType As String) As Double
                ' Exact name only, no family: with Wind 1.0 and wind 0.6 the result for "Wind" is
                ' 1.6, while asking for "Windx" gives 0.
                Dim S As Double = 0
                For Each F As clsLoadFac In List
                    If SameType(F.LoadType, LoadType) Then S += F.Factor
                Next
                Return S
            End Function

            ''' <summary>Factor that applies to a primary load of this type, directly or by its family.</summary>
            Public Function Factor_For_Primary(ByVal PrimaryLoadType As String) As Double
                ' Example: for a primary of type "Windx" with factors Dead 1.2 and Wind 1.6, the
                ' family is "Wind", so only Wind matches and the result is 1.6; an added Windx 0.5
                ' entry would raise it to 2.1. The Fam <> "" guard keeps a blank factor name from
                ' matching every primary that has no family.
                Dim Fam As String = LoadType_Family(PrimaryLoadType)
                Dim S As Double = 0
                For Each F As clsLoadFac In List
                    If SameType(F.LoadType, PrimaryLoadType) OrElse (Fam <> "" AndAlso SameType(F.LoadType, Fam)) Then S += F.Factor
                Next
                Return S
            End Function

            ''' <summary>Joins repeated load types into one entry and drops zero factors.</summary>
            Public Sub Remove_Redundant_Entries()
                ' The first entry of each type is cloned and later entries are added into that
                ' clone, so the original factor objects are never changed. Order and spelling
                ' follow first appearance. Zeros are dropped only after merging, so Dead 1.0, Wind
                ' 1.6 and dead 0.2 give Dead 1.2 and Wind 1.6, while +1 and −1 of one type cancel
                ' and vanish.
                Dim Merged As New List(Of clsLoadFac)
                For Each F As clsLoadFac In List
                    Dim Found As clsLoadFac = Nothing
                    For Each M As clsLoadFac In Merged
                        If SameType(M.LoadType, F.LoadType) Then Found = M : Exit For
                    Next
                    If Found Is Nothing Then Merged.Add(F.Clone) Else Found.Factor += F.Factor
                Next
                List.Clear()
                For Each M As clsLoadFac In Merged
                    If M.Factor <> 0 Then List.Add(M)
                Next
            End Sub

            ''' <summary>The factors as text, e.g. "A: 1.2 Dead + 1.6 Wind".</summary>
            Public Function Combo_String(ByVal Prefix As String) As String
                ' The first nonzero term keeps its own sign and later terms show a sign and then
                ' the absolute value. Zero factors are skipped; if all are zero, only Prefix is
                ' returned. "0.0##" gives one to three decimals: 1 becomes "1.0" and 0.625 stays
                ' "0.625". Example: prefix "A: ", Dead 0.9 and Wind −1.0 give "A: 0.9 Dead - 1.0
                ' Wind".
                Dim S As String = ""
                For Each F As clsLoadFac In List
                    If F.Factor = 0 Then Continue For
                    If S <> "" Then
                        If F.Factor < 0 Then S &= " - " Else S &= " + "
                        S &= Format(Abs(F.Factor), "0.0##") & " " & F.LoadType
                    Else
                        S = Format(F.Factor, "0.0##") & " " & F.LoadType
                    End If
                Next
                Return Prefix & S
            End Function

            ''' <summary>
            ''' Makes new factor objects through Add, so editing the copy's factors leaves this
            ''' collection unchanged.
            ''' </summary>
            Public Function Clone() As clsLoadFac_Collection
                Dim C As New clsLoadFac_Collection
                For Each F As clsLoadFac In List
                    C.Add(F.LoadType, F.Factor)
                Next
                Return C
            End Function
        End Class
#End Region

#Region "Primary loads"
        Public Class clsLoadPrimary
            Inherits clsNumberedLoad
            Private _LoadType As String = ""
            ''' <summary>
            ''' The Add methods store the caller's Vector by reference, so a primary load shares its
            ''' force data with whoever built it.
            ''' </summary>
            Private _Forces As New Vector

            Public Property LoadType() As String
                Get
                    Return _LoadType
                End Get
                Set(ByVal value As String)
                    _LoadType = value
                End Set
            End Property
            ''' <summary>Joint forces, six per joint (lb, in-lb).</summary>
            Public Property Forces() As Vector
                Get
                    Return _Forces
                End Get
                Set(ByVal value As Vector)
                    _Forces = value
                End Set
            End Property
        End Class

        Public Class clsLoadPrimary_Collection
            Inherits CollectionBase

            Default Public Property Item(ByVal index As Integer) As clsLoadPrimary
                Get
                    Return CType(List.Item(index), clsLoadPrimary)
                End Get
                Set(ByVal value As clsLoadPrimary)
                    List.Item(index) = value
                End Set
            End Property

            ''' <summary>Appends a primary load; its number is its place in the list.</summary>
            Public Sub Add(ByVal Desc_Short As String, ByVal Desc_Long As String, ByVal LoadType As String, ByVal Forces As Vector, Optional ByVal Output As Object = Nothing)
                ' Number Count+1 places the load at the end, so existing loads keep their numbers.
                Add(List.Count + 1, Desc_Short, Desc_Long, LoadType, Forces)
            End Sub

            ''' <summary>Puts a primary load at number Number (1-based) and renumbers the loads.</summary>
            Public Sub Add(ByVal Number As Integer, ByVal Desc_Short As String, ByVal Desc_Long As String, ByVal LoadType As String, ByVal Forces As Vector)
                Dim P As New clsLoadPrimary
                P.Desc_Short = Desc_Short
                P.Desc_Long = Desc_Long
                P.LoadType = LoadType
                P.Forces = Forces
                ' Clamps the slot to the list: a Number of 0 or less goes to the front, and
                ' anything past the end is appended. Example: with three loads, Number 2 inserts
                ' at index 1 and the old loads 2 and 3 become 3 and 4; Number 10 appends as load
                ' 4.
                Dim At As Integer = Max(0, Min(Number - 1, List.Count))
                List.Insert(At, P)
                ' Renumbers everything so Number equals position plus one after every Add;
                ' replacing an entry through Item or removing one through the base methods does
                ' not renumber.
                For i As Integer = 0 To List.Count - 1
                    CType(List.Item(i), clsLoadPrimary).Number = i + 1
                Next
            End Sub

            ''' <summary>Index of the first load of this type (or of this family), -1 when none.</summary>
            Public Function Find_LoadType_Index(ByVal LoadType As String) As Integer
                ' Exact matches are searched over the whole list before any family match, so with
                ' loads [Windx, Wind] asking for "Wind" returns index 1, not the earlier Windx.
                For i As Integer = 0 To List.Count - 1
                    If SameType(CType(List.Item(i), clsLoadPrimary).LoadType, LoadType) Then Return i
                Next
                For i As Integer = 0 To List.Count - 1
                    ' Compares each load's family with the argument, so passing a family name such
                    ' as "Wind" finds the first Windx, Windz or other WIND-prefixed load.
                    If SameType(LoadType_Family(CType(List.Item(i), clsLoadPrimary).LoadType), LoadType) Then Return i
                Next
                Return -1
            End Function

            Public Function Find_LoadType(ByVal LoadType As String) As clsLoadPrimary
                Dim i As Integer = Find_LoadType_Index(LoadType)
                If i < 0 Then Return Nothing
                Return CType(List.Item(i), clsLoadPrimary)
            End Function

            ''' <summary>The load types held, each once.</summary>
            Public Function Unique_Primary_Loads() As ArrayList
                ' Order of first appearance, first spelling kept; the result is a new list each
                ' call.
                Dim L As New ArrayList
                For Each P As clsLoadPrimary In List
                    AddUniqueType(L, P.LoadType)
                Next
                Return L
            End Function

            ''' <summary>List of the primary loads with the sum of their forces.</summary>
            Public Function Generate_Output(ByRef TOC As clsTOC_Collection, ByVal Units As String) As clsOutput_Collection
                Dim Output As New clsOutput_Collection
                Dim arNum As New ArrayList, arShort As New ArrayList, arLong As New ArrayList, arType As New ArrayList
                Dim arFx As New ArrayList, arFy As New ArrayList, arFz As New ArrayList
                For Each P As clsLoadPrimary In List
                    arNum.Add(P.Number)
                    arShort.Add(P.Desc_Short)
                    arLong.Add(P.Desc_Long)
                    arType.Add(P.LoadType)
                    ' Only the first three entries of each six-entry joint block are added, so
                    ' moments are left out. Example: a 12-entry vector for two joints gives Sum Fx
                    ' = F(0)+F(6), Sum Fy = F(1)+F(7), Sum Fz = F(2)+F(8). A load with no force
                    ' vector shows zeros.
                    Dim S(2) As Double
                    If P.Forces IsNot Nothing Then
                        For i As Integer = 0 To P.Forces.Length - 1
                            If i Mod 6 < 3 Then S(i Mod 6) += P.Forces(i)
                        Next
                    End If
                    ' Every list gains exactly one value per load, which keeps the table's columns
                    ' the same length.
                    arFx.Add(S(0)) : arFy.Add(S(1)) : arFz.Add(S(2))
                Next
                Dim T As New clsTableData
                With T
                    .Cols.AddCol("Load", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, arNum, "ENGLISH", Units)
                    .Cols.AddCol("ID", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, arShort, "ENGLISH", Units)
                    .Cols.AddCol("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, arLong, "ENGLISH", Units)
                    .Cols.AddCol("Type", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, arType, "ENGLISH", Units)
                    .Cols.AddCol("Sum Fx", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arFx, "ENGLISH", Units)
                    .Cols.AddCol("Sum Fy", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arFy, "ENGLISH", Units)
                    .Cols.AddCol("Sum Fz", "", Unit_Force, HorizontalAlignment.Right, HorizontalAlignment.Center, arFz, "ENGLISH", Units)
                    ' The 7 equals the number of columns added above, as the combination table
                    ' passes 5 + Types.Count.
                    .SetAll("Primary Loads", "Primary Loads", "", 7, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                End With
                Output.AddTable(T, TOC)
                Output.AddBlank()
                Return Output
            End Function
        End Class
#End Region

#Region "Load combinations"
        Public Class clsLoadCombo
            Inherits clsNumberedLoad
            ''' <summary>
            ''' When Config is Nothing, LoadMatrix uses direction 0 and treats the case as cold.
            ''' </summary>
            Private _Config As Meca_FEA.clsConfig
            Private _Stress As Boolean
            Private _Defl As Boolean
            ''' <summary>
            ''' Defaults to 1, and FileIO reads 1.0 when the value is absent.
            ''' </summary>
            Private _SF As Double = 1
            ''' <summary>
            ''' Starts as an empty collection so that FindLoadType and FileIO can read it without a
            ''' null check.
            ''' </summary>
            Private _Load_Factors As New clsLoadFac_Collection
            ''' <summary>
            ''' Shared with other combinations, not copied. AddStandard and FileIO leave it Nothing,
            ''' and LoadMatrix then returns an empty matrix until it is set.
            ''' </summary>
            Private _PrimaryLoads As clsLoadPrimary_Collection

            Public Property Config() As Meca_FEA.clsConfig
                Get
                    Return _Config
                End Get
                Set(ByVal value As Meca_FEA.clsConfig)
                    _Config = value
                End Set
            End Property
            ''' <summary>Whether the combination is checked for stress.</summary>
            Public Property Stress() As Boolean
                Get
                    Return _Stress
                End Get
                Set(ByVal value As Boolean)
                    _Stress = value
                End Set
            End Property
            ''' <summary>Whether the combination is checked for deflection.</summary>
            Public Property Defl() As Boolean
                Get
                    Return _Defl
                End Get
                Set(ByVal value As Boolean)
                    _Defl = value
                End Set
            End Property
            ''' <summary>Stress (allowable increase) factor.</summary>
            Public Property SF() As Double
                Get
                    Return _SF
                End Get
                Set(ByVal value As Double)
                    _SF = value
                End Set
            End Property
            Public Property Load_Factors() As clsLoadFac_Collection
                Get
                    Return _Load_Factors
                End Get
                Set(ByVal value As clsLoadFac_Collection)
                    _Load_Factors = value
                End Set
            End Property
            Public Property PrimaryLoads() As clsLoadPrimary_Collection
                Get
                    Return _PrimaryLoads
                End Get
                Set(ByVal value As clsLoadPrimary_Collection)
                    _PrimaryLoads = value
                End Set
            End Property

            ''' <summary>Whether the combination has a factor other than zero for this load type.</summary>
            Public Function FindLoadType(ByVal LoadType As String) As Boolean
                ' Uses exact names through Get_Factor, so a combination holding only a "Wind"
                ' factor answers False for "Windx".
                Return _Load_Factors.Get_Factor(LoadType) <> 0
            End Function

            ''' <summary>
            ''' The combined joint forces as one column: the sum of the primary loads times their
            ''' factors, the horizontal parts turned about the vertical axis to the wind direction
            ''' of the configuration. A thermal factor follows the configuration (ThermalHot when
            ''' hot, ThermalCold otherwise).
            ''' </summary>
            Public Function LoadMatrix() As Matrix
                ' An empty Matrix, not a zero column, when no primaries are attached.
                If _PrimaryLoads Is Nothing OrElse _PrimaryLoads.Count = 0 Then Return New Matrix
                ' The column length is the longest force vector; shorter vectors fill only the
                ' leading rows. The summing below relies on the new matrix starting at zero.
                Dim n As Integer = 0
                For Each P As clsLoadPrimary In _PrimaryLoads
                    If P.Forces IsNot Nothing Then n = Max(n, P.Forces.Length)
                Next
                Dim M As New Matrix(n, 1)
                Dim Theta As Double = 0
                Dim Hot As Boolean = False
                If _Config IsNot Nothing Then
                    ' Degrees to radians; for example 90 gives c = 0 and s = 1.
                    Theta = _Config.Direction * PI / 180
                    Hot = _Config.Hot
                End If
                ' Each group of three entries is turned about the vertical y axis: x' = x·c − z·s,
                ' z' = x·s + z·c, and y is kept. With six entries per joint, the moment triple is
                ' turned the same way as the force triple. Example: direction 90, factor 1.6,
                ' force (100, 0, 0) gives (0, 0, 160). Entries past the last full group of three
                ' are skipped.
                Dim c As Double = Cos(Theta), s As Double = Sin(Theta)
                For Each P As clsLoadPrimary In _PrimaryLoads
                    If P.Forces Is Nothing Then Continue For
                    Dim F As Double = _Load_Factors.Factor_For_Primary(P.LoadType)
                    ' Temp has no family, so its factor is any direct "Temp" factor plus
                    ' ThermalHot or ThermalCold as the configuration chooses. Example: ThermalHot
                    ' 1.0 and ThermalCold 0.5 give 1.0 when hot and 0.5 when cold.
                    If SameType(P.LoadType, "Temp") Then
                        If Hot Then F += _Load_Factors.Get_Factor("ThermalHot") Else F += _Load_Factors.Get_Factor("ThermalCold")
                    End If
                    ' Loads whose factors sum to zero are skipped as well, such as Wind 1.0
                    ' together with Windx −1.0 on a Windx load.
                    If F = 0 Then Continue For
                    For b As Integer = 0 To P.Forces.Length \ 3 - 1
                        Dim x As Double = P.Forces(b * 3), y As Double = P.Forces(b * 3 + 1), z As Double = P.Forces(b * 3 + 2)
                        M(b * 3, 0) = M(b * 3, 0) + F * (x * c - z * s)
                        M(b * 3 + 1, 0) = M(b * 3 + 1, 0) + F * y
                        M(b * 3 + 2, 0) = M(b * 3 + 2, 0) + F * (x * s + z * c)
                    Next
                Next
                Return M
            End Function

            Public Function Clone() As clsLoadCombo
                ' The factors are copied, but Config and PrimaryLoads stay shared with the
                ' original.
                Dim C As clsLoadCombo = CType(Me.MemberwiseClone(), clsLoadCombo)
                If _Load_Factors IsNot Nothing Then C._Load_Factors = _Load_Factors.Clone
                Return C
            End Function
        End Class

        Public Class clsLoadCombo_Collection
            Inherits CollectionBase

            Private _Description As New ArrayList
            Private _ASD As Boolean = True
            Private _Automatic As Boolean = True

            Default Public Property Item(ByVal index As Integer) As clsLoadCombo
                Get
                    Return CType(List.Item(index), clsLoadCombo)
                End Get
                Set(ByVal value As clsLoadCombo)
                    List.Item(index) = value
                End Set
            End Property

            ''' <summary>Lines of text that explain how the combinations were chosen.</summary>
            Public Property Description() As ArrayList
                Get
                    Return _Description
                End Get
                Set(ByVal value As ArrayList)
                    _Description = value
                End Set
            End Property
            ''' <summary>Allowable stress basis (True) or strength basis (False).</summary>
            Public Property ASD() As Boolean
                Get
                    Return _ASD
                End Get
                Set(ByVal value As Boolean)
                    _ASD = value
                End Set
            End Property
            ''' <summary>Combinations made by the design code (True) or entered by the user.</summary>
            Public Property Automatic() As Boolean
                Get
                    Return _Automatic
                End Get
                Set(ByVal value As Boolean)
                    _Automatic = value
                End Set
            End Property

            Public Sub Add(ByVal Combo As clsLoadCombo)
                List.Add(Combo)
            End Sub

            ''' <summary>
            ''' Desc_Long comes before Desc_Short here, and Load_Factors and PrimaryLoads are stored
            ''' by reference, not copied.
            ''' </summary>
            Public Sub Add(ByVal Desc_Long As String, ByVal Desc_Short As String, ByVal Config As Meca_FEA.clsConfig, ByVal Stress As Boolean, ByVal Defl As Boolean, ByVal SF As Double,
                           ByVal Load_Factors As clsLoadFac_Collection, ByVal PrimaryLoads As clsLoadPrimary_Collection, ByVal Number As Integer)
                Dim C As New clsLoadCombo
                C.Desc_Long = Desc_Long
                C.Desc_Short = Desc_Short
                C.Config = Config
                C.Stress = Stress
                C.Defl = Defl
                C.SF = SF
                C.Load_Factors = Load_Factors
                C.PrimaryLoads = PrimaryLoads
                C.Number = Number
                List.Add(C)
            End Sub

            ''' <summary>Adds a combination numbered after the last one.</summary>
            Public Sub AddStandard(ByVal Desc As String, ByVal Stress As Boolean, ByVal Defl As Boolean, ByVal SF As Double, ByVal Load_Factors As clsLoadFac_Collection)
                ' Number is Count+1, which follows the last number only while the combinations are
                ' numbered in sequence. Config and PrimaryLoads are left Nothing.
                Add(Desc, Desc, Nothing, Stress, Defl, SF, Load_Factors, Nothing, List.Count + 1)
            End Sub

            ''' <summary>As AddStandard; a guyed stack always carries its guy pre-tension, so Pre-Stress is added at 1.0.</summary>
            Public Sub AddGuyorSelf(ByVal Desc As String, ByVal Stress As Boolean, ByVal Defl As Boolean, ByVal SF As Double, ByVal Load_Factors As clsLoadFac_Collection, ByVal IsGuyed As Boolean)
                Dim LF As clsLoadFac_Collection = Load_Factors
                ' Pre-Stress is added only when the existing entries sum to zero, and only to a
                ' clone, so a factor collection the caller passes to several combinations is never
                ' changed. Example: Dead 1.0 and Wind 1.0 on a guyed stack store Dead 1.0, Wind
                ' 1.0 and Pre-Stress 1.0. That factor reaches FTPRE, GUYS and GUYCLD primaries
                ' through their family.
                If IsGuyed AndAlso LF.Get_Factor("Pre-Stress") = 0 Then
                    LF = LF.Clone
                    LF.Add("Pre-Stress", 1.0)
                End If
                AddStandard(Desc, Stress, Defl, SF, LF)
            End Sub

            ''' <summary>
            ''' Each call appends three more lines: a blank line and then the two text lines.
            ''' </summary>
            Public Sub AddDisclaimer()
                _Description.Add("")
                _Description.Add("Disclaimer: these load combinations are an interpretation of the selected codes;")
                _Description.Add("  the user is responsible for confirming that they suit the structure.")
            End Sub

            ''' <summary>The load types named by the factors of all combinations, each once.</summary>
            Public Function Unique_Primary_Loads() As ArrayList
                ' Types appear in order of first use across all combinations; combinations with no
                ' factor collection are skipped.
                Dim L As New ArrayList
                For Each C As clsLoadCombo In List
                    If C.Load_Factors Is Nothing Then Continue For
                    For Each F As clsLoadFac In C.Load_Factors
                        AddUniqueType(L, F.LoadType)
                    Next
                Next
                Return L
            End Function

            ''' <summary>
            ''' Copies the flags and description lines (strings are immutable) and clones each
            ''' combination, so factors are independent while Config and PrimaryLoads stay shared.
            ''' </summary>
            Public Function Clone() As clsLoadCombo_Collection
                Dim C As New clsLoadCombo_Collection
                C.ASD = _ASD
                C.Automatic = _Automatic
                C.Description = CType(_Description.Clone, ArrayList)
                For Each L As clsLoadCombo In List
                    C.Add(L.Clone)
                Next
                Return C
            End Function

            ''' <summary>Reads or writes the combinations ("READ" / "WRITE") as keyed lines.</summary>
            Public Sub FileIO(ByVal sr As System.IO.StreamReader, ByVal sw As System.IO.StreamWriter, ByVal ReadOrWrite As String)
                ' One routine serves both directions: the locals hold the current values for
                ' writing, and the code relies on LineIO replacing them when reading.
                Dim IsRead As Boolean = UCase(ReadOrWrite) = "READ"
                Dim Auto As Boolean = _Automatic
                Dim IsASD As Boolean = _ASD
                Dim NumDesc As Integer = _Description.Count
                Dim NumCombo As Integer = List.Count
                ' Keys go in a fixed order: the flags, the description count, the lines, the
                ' combination count, then each combination's fields and its type/factor pairs.
                ' Each count comes before the loop that uses it.
                LineIO(sr, sw, ReadOrWrite, "LoadCombos_Automatic", Auto, True)
                LineIO(sr, sw, ReadOrWrite, "LoadCombos_ASD", IsASD, True)
                LineIO(sr, sw, ReadOrWrite, "LoadCombos_NumDesc", NumDesc, 0)
                If IsRead Then
                    _Automatic = Auto
                    _ASD = IsASD
                    ' Clears first so reading replaces the description instead of appending to it.
                    _Description.Clear()
                End If
                For d As Integer = 0 To NumDesc - 1
                    Dim Line As String = ""
                    If Not IsRead Then Line = CStr(_Description(d))
                    LineIO(sr, sw, ReadOrWrite, "LoadCombos_Desc_" & d.ToString, Line, "")
                    If IsRead Then _Description.Add(Line)
                Next
                LineIO(sr, sw, ReadOrWrite, "LoadCombos_Count", NumCombo, 0)
                ' Reading replaces every combination.
                If IsRead Then List.Clear()
                For i As Integer = 0 To NumCombo - 1
                    Dim C As clsLoadCombo
                    ' On read the new combination's empty factor collection gives NumFac 0, which
                    ' is then replaced by the value read.
                    If IsRead Then C = New clsLoadCombo Else C = CType(List.Item(i), clsLoadCombo)
                    Dim K As String = "LoadCombo_" & i.ToString & "_"
                    Dim Num As Integer = C.Number, DescL As String = C.Desc_Long, DescS As String = C.Desc_Short
                    Dim St As Boolean = C.Stress, Df As Boolean = C.Defl, SF As Double = C.SF
                    Dim NumFac As Integer = C.Load_Factors.Count
                    LineIO(sr, sw, ReadOrWrite, K & "Number", Num, i + 1)
                    LineIO(sr, sw, ReadOrWrite, K & "Desc_Long", DescL, "")
                    LineIO(sr, sw, ReadOrWrite, K & "Desc_Short", DescS, "")
                    LineIO(sr, sw, ReadOrWrite, K & "Stress", St, True)
                    LineIO(sr, sw, ReadOrWrite, K & "Defl", Df, False)
                    LineIO(sr, sw, ReadOrWrite, K & "SF", SF, 1.0)
                    LineIO(sr, sw, ReadOrWrite, K & "NumFactors", NumFac, 0)
                    ' Built in both directions but kept only on read; on write the existing
                    ' factors stay in place.
                    Dim LF As New clsLoadFac_Collection
                    For j As Integer = 0 To NumFac - 1
                        Dim LT As String = "", Fac As Double = 0
                        If Not IsRead Then
                            LT = C.Load_Factors.Item(j).LoadType
                            Fac = C.Load_Factors.Item(j).Factor
                        End If
                        LineIO(sr, sw, ReadOrWrite, K & "LoadType_" & j.ToString, LT, "")
                        LineIO(sr, sw, ReadOrWrite, K & "Factor_" & j.ToString, Fac, 0.0)
                        LF.Add(LT, Fac)
                    Next
                    ' Config and PrimaryLoads are not in the file, so read combinations have both
                    ' as Nothing until assigned.
                    If IsRead Then
                        C.Number = Num : C.Desc_Long = DescL : C.Desc_Short = DescS
                        C.Stress = St : C.Defl = Df : C.SF = SF
                        C.Load_Factors = LF
                        List.Add(C)
                    End If
                Next
            End Sub

            ''' <summary>
            ''' Reads the combinations of an older project file, which holds them in the same keyed
            ''' lines; a file without them leaves the combinations as they are.
            ''' </summary>
            Public Sub FileIO_v5295(ByVal FileName As String, ByVal VersionNumber As Integer)
                ' A missing file, or one without the "LoadCombos_Count" key, leaves the current
                ' combinations untouched. Otherwise the file is read once for the check and again
                ' through the stream.
                If Not System.IO.File.Exists(FileName) Then Exit Sub
                If Not System.IO.File.ReadAllText(FileName).Contains("LoadCombos_Count") Then Exit Sub
                Using sr As New System.IO.StreamReader(FileName)
                    ' Passing Nothing as the writer and "READ" puts FileIO in read mode.
                    FileIO(sr, Nothing, "READ")
                End Using
            End Sub

            ''' <summary>The description lines and a table of all combinations with their factors.</summary>
            Public Function Generate_Output(ByVal LoadPrimary As clsLoadPrimary_Collection, ByVal IsPressure As Boolean, ByRef TOC As clsTOC_Collection, ByVal Units As String) As clsOutput_Collection
                Dim Output As New clsOutput_Collection
                Output.AddHdr("Load Combinations", "Load Combinations")
                For Each S As String In _Description
                    Output.AddLine(S)
                Next
                If _ASD Then Output.AddLine("Basis: allowable stress design") Else Output.AddLine("Basis: strength design")
                Output.AddBlank()
                ' One column per load type named by any factor, in order of first use.
                Dim Types As ArrayList = Unique_Primary_Loads()
                If Not IsPressure Then
                    ' The loop runs backwards so RemoveAt does not skip the entry after a removed
                    ' one; Pressure columns appear only when IsPressure is True.
                    For i As Integer = Types.Count - 1 To 0 Step -1
                        If SameType(CStr(Types(i)), "Pressure") Then Types.RemoveAt(i)
                    Next
                End If
                Dim arNum As New ArrayList, arDesc As New ArrayList, arStress As New ArrayList, arDefl As New ArrayList, arSF As New ArrayList
                Dim arFac As New List(Of ArrayList)
                For Each T As String In Types
                    arFac.Add(New ArrayList)
                Next
                For Each C As clsLoadCombo In List
                    arNum.Add(C.Number)
                    arDesc.Add(C.Desc_Long)
                    arStress.Add(If(C.Stress, "Yes", "No"))
                    arDefl.Add(If(C.Defl, "Yes", "No"))
                    arSF.Add(C.SF)
                    For t As Integer = 0 To Types.Count - 1
                        ' Exact-name sums, so repeated entries show combined (Wind 1.0 and wind
                        ' 0.6 show 1.6), and a missing type shows 0.
                        arFac(t).Add(C.Load_Factors.Get_Factor(CStr(Types(t))))
                    Next
                Next
                Dim Tbl As New clsTableData
                With Tbl
                    .Cols.AddCol("No.", "", Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, arNum, "ENGLISH", Units)
                    .Cols.AddCol("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, arDesc, "ENGLISH", Units)
                    .Cols.AddCol("Stress", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, arStress, "ENGLISH", Units)
                    .Cols.AddCol("Defl", "", Unit_String, HorizontalAlignment.Center, HorizontalAlignment.Center, arDefl, "ENGLISH", Units)
                    .Cols.AddCol("SF", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, arSF, "ENGLISH", Units)
                    For t As Integer = 0 To Types.Count - 1
                        .Cols.AddCol(CStr(Types(t)), "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, arFac(t), "ENGLISH", Units)
                    Next
                    ' Five fixed columns plus one for each load type.
                    .SetAll("Load Combinations", "Load Combinations", "", 5 + Types.Count, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                End With
                Output.AddTable(Tbl, TOC)
                Output.AddBlank()
                Return Output
            End Function
        End Class
#End Region

    End Module

End Namespace
