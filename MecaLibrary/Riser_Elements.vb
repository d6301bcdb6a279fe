' Holds the riser stack as a list of elements, each carrying geometry, hot and cold material
' values and load data, and derives section properties, lookups by elevation, averages, reports
' and thermal growth from that list. Elements must be added from the top down, because an
' element's bottom, its length and every elevation search are read from the element that follows
' it. The collection's Add sets each element's Parent, which the Leff and Ls getters use to fall
' back to the stack height. The AISC class turns one element into allowable axial and bending
' stresses, and Max_Memb_End_Forces reads the governing end forces from a solved model, as
' Cone_analysis does at cone junctions.
Namespace MecaLibrary
    ''' <summary>
    ''' The stack cut into elements by elevation. Elements are kept from the top down: element i
    ''' runs from its elevation Elev down to the elevation of element i + 1 (the last one down to
    ''' 0). Elevations, OD, ID and lengths are in ft; thicknesses in in; section properties in
    ''' in units; stresses and moduli in psi; density in lb/ft³.
    ''' </summary>
    Public Module Riser_Elements

        ''' <summary>
        ''' One stack element: most values are stored in hot and cold pairs, and the Boolean
        ''' accessors Fy, E, Allow and Alpha pick one of them so callers choose a condition once and
        ''' pass it through.
        ''' </summary>
        Public Class clsRisElem
            Private _Elev As Double
            Private _OD As Double
            Private _Thk As Double
            Private _CA As Double
            Private _Dens As Double
            Private _FyH As Double
            Private _FyC As Double
            Private _EH As Double
            Private _EC As Double
            Private _AlphaH As Double
            Private _AlphaC As Double
            Private _AllowH As Double
            Private _AllowC As Double
            Private _TempH As Double
            Private _TempC As Double
            Private _TempInstall As Double
            Private _Press As Double
            ''' <summary>
            ''' Joint efficiencies start at 1 so an element built without them acts as fully
            ''' efficient.
            ''' </summary>
            Private _Circ_Joint_Eff As Double = 1
            Private _Long_Joint_Eff As Double = 1
            Private _WindOD As Double
            ''' <summary>
            ''' Starts as an empty instance so WindAreas is never Nothing unless a caller sets it
            ''' so; Clone relies on the same check.
            ''' </summary>
            Private _WindAreas As New Module_WindAreas.clsWindArea
            Private _Material As String = ""
            Private _Dia_Type As String = "OD"
            Private _MembNum As Integer
            Private _Lined As Boolean
            Private _Leff As Double
            Private _Ls As Double
            Private _Use_Composite As Boolean
            ''' <summary>
            ''' Both composite collections start empty, which makes Composite return Nothing and the
            ''' tube formulas apply until rectangles are added and Use_Composite is set.
            ''' </summary>
            Private _Composite_Corroded As New Module_Rectangle.clsRectangle_Collection
            Private _Composite_Uncorroded As New Module_Rectangle.clsRectangle_Collection
            ''' <summary>
            ''' Back-reference set only by clsRisElem_Collection.Add and cleared by Clone; Nothing
            ''' means Leff and Ls return their stored values even when those are 0.
            ''' </summary>
            Friend Parent As clsRisElem_Collection

            ''' <summary>Top elevation of the element (ft).</summary>
            Public Property Elev() As Double
                Get
                    Return _Elev
                End Get
                Set(ByVal value As Double)
                    _Elev = value
                End Set
            End Property
            ''' <summary>Outside diameter (ft).</summary>
            Public Property OD() As Double
                Get
                    Return _OD
                End Get
                Set(ByVal value As Double)
                    _OD = value
                End Set
            End Property
            ''' <summary>Nominal shell thickness (in).</summary>
            Public Property Thk() As Double
                Get
                    Return _Thk
                End Get
                Set(ByVal value As Double)
                    _Thk = value
                End Set
            End Property
            ''' <summary>Corrosion allowance (in).</summary>
            Public Property CA() As Double
                Get
                    Return _CA
                End Get
                Set(ByVal value As Double)
                    _CA = value
                End Set
            End Property
            ''' <summary>Density of the shell material (lb/ft³).</summary>
            Public Property Dens() As Double
                Get
                    Return _Dens
                End Get
                Set(ByVal value As Double)
                    _Dens = value
                End Set
            End Property
            Public Property FyH() As Double
                Get
                    Return _FyH
                End Get
                Set(ByVal value As Double)
                    _FyH = value
                End Set
            End Property
            Public Property FyC() As Double
                Get
                    Return _FyC
                End Get
                Set(ByVal value As Double)
                    _FyC = value
                End Set
            End Property
            Public Property EH() As Double
                Get
                    Return _EH
                End Get
                Set(ByVal value As Double)
                    _EH = value
                End Set
            End Property
            Public Property EC() As Double
                Get
                    Return _EC
                End Get
                Set(ByVal value As Double)
                    _EC = value
                End Set
            End Property
            Public Property AlphaH() As Double
                Get
                    Return _AlphaH
                End Get
                Set(ByVal value As Double)
                    _AlphaH = value
                End Set
            End Property
            Public Property AlphaC() As Double
                Get
                    Return _AlphaC
                End Get
                Set(ByVal value As Double)
                    _AlphaC = value
                End Set
            End Property
            Public Property AllowH() As Double
                Get
                    Return _AllowH
                End Get
                Set(ByVal value As Double)
                    _AllowH = value
                End Set
            End Property
            Public Property AllowC() As Double
                Get
                    Return _AllowC
                End Get
                Set(ByVal value As Double)
                    _AllowC = value
                End Set
            End Property
            Public Property TempH() As Double
                Get
                    Return _TempH
                End Get
                Set(ByVal value As Double)
                    _TempH = value
                End Set
            End Property
            Public Property TempC() As Double
                Get
                    Return _TempC
                End Get
                Set(ByVal value As Double)
                    _TempC = value
                End Set
            End Property
            Public Property TempInstall() As Double
                Get
                    Return _TempInstall
                End Get
                Set(ByVal value As Double)
                    _TempInstall = value
                End Set
            End Property
            ''' <summary>Design pressure (negative for vacuum).</summary>
            Public Property Press() As Double
                Get
                    Return _Press
                End Get
                Set(ByVal value As Double)
                    _Press = value
                End Set
            End Property
            Public Property Circ_Joint_Eff() As Double
                Get
                    Return _Circ_Joint_Eff
                End Get
                Set(ByVal value As Double)
                    _Circ_Joint_Eff = value
                End Set
            End Property
            Public Property Long_Joint_Eff() As Double
                Get
                    Return _Long_Joint_Eff
                End Get
                Set(ByVal value As Double)
                    _Long_Joint_Eff = value
                End Set
            End Property
            ''' <summary>Diameter that catches wind, with jackets, stiffeners and refractory (ft).</summary>
            Public Property WindOD() As Double
                Get
                    Return _WindOD
                End Get
                Set(ByVal value As Double)
                    _WindOD = value
                End Set
            End Property
            Public Property WindAreas() As Module_WindAreas.clsWindArea
                Get
                    Return _WindAreas
                End Get
                Set(ByVal value As Module_WindAreas.clsWindArea)
                    _WindAreas = value
                End Set
            End Property
            ''' <summary>Material specification.</summary>
            Public Property Material() As String
                Get
                    Return _Material
                End Get
                Set(ByVal value As String)
                    _Material = value
                End Set
            End Property
            ''' <summary>"OD" or "ID": which diameter the stack was entered with.</summary>
            Public Property Dia_Type() As String
                Get
                    Return _Dia_Type
                End Get
                Set(ByVal value As String)
                    _Dia_Type = value
                End Set
            End Property
            ''' <summary>Number of the FEA member of the element.</summary>
            Public Property MembNum() As Integer
                Get
                    Return _MembNum
                End Get
                Set(ByVal value As Integer)
                    _MembNum = value
                End Set
            End Property
            ''' <summary>True when the element is lined with refractory.</summary>
            Public Property Lined() As Boolean
                Get
                    Return _Lined
                End Get
                Set(ByVal value As Boolean)
                    _Lined = value
                End Set
            End Property
            ''' <summary>
            ''' Effective length for column buckling (ft). Until set, twice the stack height
            ''' (a free-standing cantilever).
            ''' </summary>
            Public Property Leff() As Double
                Get
                    ' A stored 0 means unset: with a parent whose top is at 100 ft this returns
                    ' 200 ft; without a parent it returns 0, which the AISC check treats as no
                    ' buckling length.
                    If _Leff = 0 And Parent IsNot Nothing Then Return 2 * Parent.StackHt
                    Return _Leff
                End Get
                Set(ByVal value As Double)
                    _Leff = value
                End Set
            End Property
            ''' <summary>
            ''' Length of shell between stiffeners that holds the element (ft). Until set, the
            ''' stack height.
            ''' </summary>
            Public Property Ls() As Double
                Get
                    ' Same fallback as Leff, but a single stack height: a 100 ft stack gives Ls =
                    ' 100 ft while _Ls is 0.
                    If _Ls = 0 And Parent IsNot Nothing Then Return Parent.StackHt
                    Return _Ls
                End Get
                Set(ByVal value As Double)
                    _Ls = value
                End Set
            End Property
            ''' <summary>True when the section properties come from the built-up sections.</summary>
            Public Property Use_Composite() As Boolean
                Get
                    Return _Use_Composite
                End Get
                Set(ByVal value As Boolean)
                    _Use_Composite = value
                End Set
            End Property
            Public Property Composite_Corroded() As Module_Rectangle.clsRectangle_Collection
                Get
                    Return _Composite_Corroded
                End Get
                Set(ByVal value As Module_Rectangle.clsRectangle_Collection)
                    _Composite_Corroded = value
                End Set
            End Property
            Public Property Composite_Uncorroded() As Module_Rectangle.clsRectangle_Collection
                Get
                    Return _Composite_Uncorroded
                End Get
                Set(ByVal value As Module_Rectangle.clsRectangle_Collection)
                    _Composite_Uncorroded = value
                End Set
            End Property

            ''' <summary>Diameter as entered (ft): the OD, or the ID when entered as ID.</summary>
            Public Function Dia() As Double
                ' OD is stored in ft and Thk in in, hence the /12: an ID element with OD 10 ft and
                ' Thk 0.5 in reports 10 − 1/12 = 9.9167 ft as entered.
                If Dia_Type = "ID" Then Return OD - 2 * Thk / 12
                Return OD
            End Function
            ''' <summary>Corrosion taken off the thickness (in).</summary>
            Public Function Corrosion(ByVal Corroded As Boolean) As Double
                If Corroded Then Return CA
                Return 0
            End Function
            ''' <summary>Shell thickness (in), less corrosion when corroded.</summary>
            Public Function Thick(ByVal Corroded As Boolean) As Double
                Return Thk - Corrosion(Corroded)
            End Function
            Public Function Fy(ByVal Hot As Boolean) As Double
                If Hot Then Return FyH
                Return FyC
            End Function
            Public Function E(ByVal Hot As Boolean) As Double
                If Hot Then Return EH
                Return EC
            End Function
            Public Function Allow(ByVal Hot As Boolean) As Double
                If Hot Then Return AllowH
                Return AllowC
            End Function
            Public Function Alpha(ByVal Hot As Boolean) As Double
                If Hot Then Return AlphaH
                Return AlphaC
            End Function
            ''' <summary>Inside diameter (ft); corrosion is taken off the inside.</summary>
            Public Function ID(ByVal Corroded As Boolean) As Double
                ' With OD 10 ft, Thk 0.5 in and CA 0.125 in, corroded gives 10 − 2·0.375/12 =
                ' 9.9375 ft and uncorroded 9.9167 ft; the OD never changes with corrosion.
                Return OD - 2 * Thick(Corroded) / 12
            End Function

            ''' <summary>
            ''' Gives the built-up section for the chosen condition, or Nothing when composite use
            ''' is off or that collection is missing or empty, so every caller falls back to the
            ''' plain tube formulas.
            ''' </summary>
            Private Function Composite(ByVal Corroded As Boolean) As Module_Rectangle.clsRectangle_Collection
                If Not Use_Composite Then Return Nothing
                Dim C As Module_Rectangle.clsRectangle_Collection = If(Corroded, Composite_Corroded, Composite_Uncorroded)
                If C Is Nothing OrElse C.Count = 0 Then Return Nothing
                Return C
            End Function

            ''' <summary>Cross section area (in²): π/4·(OD² − ID²).</summary>
            Public Function Area(ByVal Corroded As Boolean) As Double
                Dim C = Composite(Corroded)
                If C IsNot Nothing Then Return C.Comb_Area
                ' Diameters go from ft to in here: OD 10 ft and corroded ID 9.9375 ft give
                ' π/4·(120² − 119.25²) = π/4·179.44 ≈ 140.9 in².
                Dim Do_ As Double = OD * 12, Di As Double = ID(Corroded) * 12
                Return Math.PI / 4 * (Do_ ^ 2 - Di ^ 2)
            End Function
            ''' <summary>Moment of inertia (in⁴): π/64·(OD⁴ − ID⁴).</summary>
            Public Function MomOfInertia(ByVal Corroded As Boolean) As Double
                Dim C = Composite(Corroded)
                If C IsNot Nothing Then Return C.Comb_Imin
                Dim Do_ As Double = OD * 12, Di As Double = ID(Corroded) * 12
                Return Math.PI / 64 * (Do_ ^ 4 - Di ^ 4)
            End Function
            ''' <summary>Polar moment of inertia (in⁴).</summary>
            Public Function PolarMomofInertia(ByVal Corroded As Boolean) As Double
                Dim C = Composite(Corroded)
                If C IsNot Nothing Then Return C.Comb_Ix + C.Comb_Iy
                ' For a circular tube the polar moment is the sum of two equal bending moments,
                ' hence twice I; a built-up section uses its own Ix + Iy instead.
                Return 2 * MomOfInertia(Corroded)
            End Function
            ''' <summary>Elastic section modulus (in³): I/(OD/2).</summary>
            Public Function SecMod(ByVal Corroded As Boolean) As Double
                Dim C = Composite(Corroded)
                If C IsNot Nothing Then Return C.Comb_Smin
                ' Guards the division below; the composite branch above returns before this and
                ' needs no OD.
                If OD = 0 Then Return 0
                Return MomOfInertia(Corroded) / (OD * 12 / 2)
            End Function
            ''' <summary>Plastic section modulus (in³): (OD³ − ID³)/6.</summary>
            Public Function Zplastic(ByVal Corroded As Boolean) As Double
                ' Computed from the tube geometry in inches: OD 120 in and ID 119.25 in give
                ' (1728000 − 1695864) / 6 ≈ 5356 in³.
                Dim Do_ As Double = OD * 12, Di As Double = ID(Corroded) * 12
                Return (Do_ ^ 3 - Di ^ 3) / 6
            End Function
            ''' <summary>Radius of gyration (in): √(I/A).</summary>
            Public Function RadOfGyration(ByVal Corroded As Boolean) As Double
                Dim A As Double = Area(Corroded)
                ' A zero area, as with no thickness, gives 0 instead of dividing by zero; the AISC
                ' check then takes KL/r as 0.
                If A = 0 Then Return 0
                Return Math.Sqrt(MomOfInertia(Corroded) / A)
            End Function
            ''' <summary>Weight of the shell per unit height (lb/ft).</summary>
            Public Function WtUni(ByVal Corroded As Boolean) As Double
                ' Stays in ft: OD and ID in ft squared give ft², times density in lb/ft³ gives lb
                ' per ft of height; corrosion lowers the weight through the larger ID.
                Return Math.PI / 4 * (OD ^ 2 - ID(Corroded) ^ 2) * Dens
            End Function

            Public Function Clone() As clsRisElem
                ' MemberwiseClone copies the fields one level deep, so only WindAreas gets its own
                ' copy below; the composite rectangle collections remain shared with the source
                ' element.
                Dim Inst As clsRisElem = DirectCast(Me.MemberwiseClone, clsRisElem)
                If WindAreas IsNot Nothing Then Inst.WindAreas = WindAreas.Clone
                ' The copy belongs to no collection until it is added; clsRisElem_Collection.Add
                ' then points Parent at the new owner.
                Inst.Parent = Nothing
                Return Inst
            End Function
        End Class

        Public Class clsRisElem_Collection
            Inherits CollectionBase

            ''' <summary>
            ''' An offset applied only when elevations are written to reports; lookups and lengths
            ''' all use the unshifted elevations.
            ''' </summary>
            Private _Elev_Adj As Double

            ''' <summary>Amount added to the elevations when they are reported.</summary>
            Public Property Elev_Adj() As Double
                Get
                    Return _Elev_Adj
                End Get
                Set(ByVal value As Double)
                    _Elev_Adj = value
                End Set
            End Property

            ''' <summary>
            ''' Adds an element. Diameter is the outside diameter (ft); Dia_Type tells how the
            ''' stack was entered.
            ''' </summary>
            Public Sub Add(ByVal Elev As Double, ByVal OD As Double, ByVal Thk As Double, ByVal CA As Double, ByVal Dens As Double,
                           ByVal FyH As Double, ByVal FyC As Double, ByVal EH As Double, ByVal EC As Double,
                           ByVal AlphaH As Double, ByVal AlphaC As Double, ByVal AllowH As Double, ByVal AllowC As Double,
                           ByVal TempH As Double, ByVal TempC As Double, ByVal TempInstall As Double, ByVal Press As Double,
                           ByVal Circ_Joint_Eff As Double, ByVal Long_Joint_Eff As Double, ByVal WindOD As Double,
                           ByVal WindAreas As Module_WindAreas.clsWindArea, ByVal Material As String, ByVal Dia_Type As String)
                Dim Inst As New clsRisElem
                With Inst
                    .Elev = Elev
                    .OD = OD
                    .Thk = Thk
                    .CA = CA
                    .Dens = Dens
                    .FyH = FyH
                    .FyC = FyC
                    .EH = EH
                    .EC = EC
                    .AlphaH = AlphaH
                    .AlphaC = AlphaC
                    .AllowH = AllowH
                    .AllowC = AllowC
                    .TempH = TempH
                    .TempC = TempC
                    .TempInstall = TempInstall
                    .Press = Press
                    .Circ_Joint_Eff = Circ_Joint_Eff
                    .Long_Joint_Eff = Long_Joint_Eff
                    .WindOD = WindOD
                    ' A missing wind area is replaced by an empty one so later code can read
                    ' WindAreas without a null check.
                    .WindAreas = If(WindAreas, New Module_WindAreas.clsWindArea)
                    .Material = Material
                    .Dia_Type = Dia_Type
                End With
                Add(Inst)
            End Sub

            Public Sub Add(ByVal Inst As clsRisElem)
                ' Every element added here gets this collection as its parent, which the Leff and
                ' Ls defaults depend on.
                Inst.Parent = Me
                List.Add(Inst)
            End Sub

            Default Public ReadOnly Property Item(ByVal index As Integer) As clsRisElem
                Get
                    Return CType(List.Item(index), clsRisElem)
                End Get
            End Property

            Public Function Clone() As clsRisElem_Collection
                Dim Inst As New clsRisElem_Collection
                Inst.Elev_Adj = Elev_Adj
                For Each E As clsRisElem In List
                    ' Adding through Add rather than copying the list gives each cloned element
                    ' the new collection as Parent, since Clone cleared it.
                    Inst.Add(E.Clone)
                Next
                Return Inst
            End Function

            ''' <summary>Removes elements without diameter or without length.</summary>
            Public Sub Delete_Zeros()
                ' Runs from the bottom so RemoveAt does not shift elements still to be checked; an
                ' element's length is therefore measured against the next element below that
                ' survived.
                For i As Integer = List.Count - 1 To 0 Step -1
                    If Item(i).OD = 0 OrElse RisLen(Item(i)) <= 0 Then List.RemoveAt(i)
                Next
            End Sub

            ''' <summary>Top elevation of element i.</summary>
            Public Function El(ByVal i As Integer) As Double
                Return Item(i).Elev
            End Function
            ''' <summary>Outside diameter of element i.</summary>
            Public Function OD(ByVal i As Integer) As Double
                Return Item(i).OD
            End Function
            ''' <summary>Outside diameter of the lowest element.</summary>
            Public Function BaseOD() As Double
                If List.Count = 0 Then Return 0
                Return Item(List.Count - 1).OD
            End Function

            ''' <summary>Bottom elevation of an element: the top of the next one down, or 0.</summary>
            Public Function ElBot(ByVal Elem As clsRisElem) As Double
                Dim i As Integer = List.IndexOf(Elem)
                ' The lowest element, and an element not in this collection, get 0 as bottom;
                ' every other bottom is the top of the next element down.
                If i < 0 Or i >= List.Count - 1 Then Return 0
                Return Item(i + 1).Elev
            End Function

            ''' <summary>Length of an element (ft).</summary>
            Public Function RisLen(ByVal Elem As clsRisElem) As Double
                Return Elem.Elev - ElBot(Elem)
            End Function

            ''' <summary>Height of the stack: the top of the highest element.</summary>
            Public Function StackHt() As Double
                If List.Count = 0 Then Return 0
                Return Item(0).Elev
            End Function

            ''' <summary>
            ''' Index of the element that holds an elevation, an elevation on a boundary giving
            ''' the element below it (whose top it is). This is also the index of the FEA joint at
            ''' the elevation; the base (0) gives Count.
            ''' </summary>
            Public Function FindIndex(ByVal Elev As Double) As Integer
                ' With element tops 100, 60 and 20 ft, an elevation of 60 matches element 1 here
                ' (its top), so a boundary resolves to the element below it.
                For i As Integer = 0 To List.Count - 1
                    If MecaFunctions.ElevMatch(Elev, Item(i).Elev) Then Return i
                Next
                For i As Integer = 0 To List.Count - 1
                    ' Strictly inside an element: 80 ft gives 0 and 10 ft gives 2 in the same
                    ' example.
                    If Elev < Item(i).Elev And Elev > ElBot(Item(i)) Then Return i
                Next
                ' Anything above the stack top maps to the top element, e.g. 150 ft gives 0.
                If List.Count > 0 AndAlso Elev > Item(0).Elev Then Return 0
                ' Reached for 0 and below (and for an empty list): in the example both 0 and −5 ft
                ' give 3, the joint at the base, which callers must clamp before using as an
                ' element index.
                Return List.Count
            End Function

            ''' <summary>
            ''' The element that holds an elevation; on a boundary the element below it. Above the
            ''' top the top element, at or below the base the lowest element.
            ''' </summary>
            Public Function FindElem(ByVal Elev As Double) As clsRisElem
                If List.Count = 0 Then Return Nothing
                Dim i As Integer = FindIndex(Elev)
                ' Clamps the base result Count to the lowest element, so 0 ft or below returns
                ' element 2 in the 100/60/20 example.
                If i > List.Count - 1 Then i = List.Count - 1
                Return Item(i)
            End Function

            ''' <summary>
            ''' The element that holds an elevation taken as a bottom: on a boundary the element
            ''' above it (whose bottom it is); at the base the lowest element.
            ''' </summary>
            Public Function FindElem_ElBot(ByVal Elev As Double) As clsRisElem
                If List.Count = 0 Then Return Nothing
                For i As Integer = 0 To List.Count - 1
                    ' Matches the elevation against bottoms first: with tops 100, 60 and 20 ft, 60
                    ' ft returns element 0 (whose bottom it is) and 0 ft returns the lowest
                    ' element.
                    If MecaFunctions.ElevMatch(Elev, ElBot(Item(i))) Then Return Item(i)
                Next
                ' Elevations that are no element's bottom behave as in FindElem.
                Return FindElem(Elev)
            End Function

            ''' <summary>
            ''' Length-weighted average of "OD" or "WindOD" (ft) between two elevations.
            ''' </summary>
            Public Function AvgODRange(ByVal ElTop As Double, ByVal ElBottom As Double, ByVal Type As String) As Double
                ' Accepts the two limits in either order.
                If ElTop < ElBottom Then
                    Dim T As Double = ElTop
                    ElTop = ElBottom
                    ElBottom = T
                End If
                Dim Sum As Double = 0, SumL As Double = 0
                For Each E As clsRisElem In List
                    ' The overlap of the element with the range: with tops 100 (OD 4), 60 (OD 6)
                    ' and 20 (OD 8) and a range 100 to 40 ft, the lengths are 40 and 20 and the
                    ' third is negative, giving (160 + 120) / 60 ≈ 4.67 ft.
                    Dim L As Double = Math.Min(E.Elev, ElTop) - Math.Max(ElBot(E), ElBottom)
                    If L > 0 Then
                        Sum += L * If(Type = "WindOD", E.WindOD, E.OD)
                        SumL += L
                    End If
                Next
                ' A zero-length range, such as both limits equal, takes the value of the element
                ' holding ElTop rather than dividing by zero.
                If SumL = 0 Then
                    Dim E As clsRisElem = FindElem(ElTop)
                    If E Is Nothing Then Return 0
                    Return If(Type = "WindOD", E.WindOD, E.OD)
                End If
                Return Sum / SumL
            End Function

            ''' <summary>
            ''' Length-weighted average of "OD" or "WindOD" over the "Whole Stack" or its
            ''' "Top Third".
            ''' </summary>
            Public Function AvgOD(ByVal Range As String, ByVal Type As String) As Double
                Dim H As Double = StackHt()
                ' For a 90 ft stack the top third runs from 90 down to 60 ft.
                If Range = "Top Third" Then Return AvgODRange(H, 2 * H / 3, Type)
                Return AvgODRange(H, 0, Type)
            End Function

            ''' <summary>
            ''' Length-weighted average shell thickness (in) over the "Whole Stack" or its
            ''' "Top Third".
            ''' </summary>
            Public Function AvgThk(ByVal Range As String, ByVal Corroded As Boolean) As Double
                Dim H As Double = StackHt()
                Dim Bot As Double = If(Range = "Top Third", 2 * H / 3, 0)
                Dim Sum As Double = 0, SumL As Double = 0
                For Each E As clsRisElem In List
                    ' Same overlap rule as AvgODRange, with the top limit being the stack top, so
                    ' only the lower limit changes with Range.
                    Dim L As Double = Math.Min(E.Elev, H) - Math.Max(ElBot(E), Bot)
                    If L > 0 Then
                        Sum += L * E.Thick(Corroded)
                        SumL += L
                    End If
                Next
                ' An empty list or a stack with no height returns 0.
                If SumL = 0 Then Return 0
                Return Sum / SumL
            End Function

            ''' <summary>
            ''' Report of the elements with their section properties.
            ''' </summary>
            Public Function Output(ByVal Corroded As Boolean, ByVal Units As String, ByRef TOC As MecaOutput.clsTOC_Collection) As MecaOutput.clsOutput_Collection
                Dim Out As New MecaOutput.clsOutput_Collection
                Dim L_Top As New ArrayList, L_Bot As New ArrayList, L_OD As New ArrayList, L_Thk As New ArrayList, L_CA As New ArrayList
                Dim L_Matl As New ArrayList, L_Fy As New ArrayList, L_E As New ArrayList, L_A As New ArrayList, L_I As New ArrayList
                Dim L_S As New ArrayList, L_Wt As New ArrayList
                For Each E As clsRisElem In List
                    ' Elevations are shifted by Elev_Adj for display only.
                    L_Top.Add(E.Elev + Elev_Adj)
                    L_Bot.Add(ElBot(E) + Elev_Adj)
                    ' OD goes from ft to in to match the in-based thickness columns in the same
                    ' length unit.
                    L_OD.Add(E.OD * 12)
                    L_Thk.Add(E.Thk)
                    L_CA.Add(E.CA)
                    L_Matl.Add(E.Material)
                    ' Fy and E are always the hot values, divided by 1000 for the big stress unit;
                    ' section properties follow the Corroded argument.
                    L_Fy.Add(E.FyH / 1000)
                    L_E.Add(E.EH / 1000)
                    L_A.Add(E.Area(Corroded))
                    L_I.Add(E.MomOfInertia(Corroded))
                    L_S.Add(E.SecMod(Corroded))
                    L_Wt.Add(E.WtUni(Corroded))
                Next
                Dim Tab As New MecaTables.clsTableData
                With Tab
                    .Cols.AddCol("El Top", "", MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Top, "ENGLISH", Units)
                    .Cols.AddCol("El Bot", "", MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Bot, "ENGLISH", Units)
                    .Cols.AddCol("OD", "", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, L_OD, "ENGLISH", Units)
                    .Cols.AddCol("Thk", "", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Thk, "ENGLISH", Units)
                    .Cols.AddCol("CA", "", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, L_CA, "ENGLISH", Units)
                    .Cols.AddCol("Material", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, L_Matl, "ENGLISH", Units)
                    .Cols.AddCol("Fy", "Hot", MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Fy, "ENGLISH", Units)
                    .Cols.AddCol("E", "Hot", MecaUnits.Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, L_E, "ENGLISH", Units)
                    .Cols.AddCol("Area", "", MecaUnits.Unit_Len_2, HorizontalAlignment.Right, HorizontalAlignment.Center, L_A, "ENGLISH", Units)
                    .Cols.AddCol("I", "", MecaUnits.Unit_Len_4, HorizontalAlignment.Right, HorizontalAlignment.Center, L_I, "ENGLISH", Units)
                    .Cols.AddCol("S", "", MecaUnits.Unit_Len_3, HorizontalAlignment.Right, HorizontalAlignment.Center, L_S, "ENGLISH", Units)
                    .Cols.AddCol("Wt", "", MecaUnits.Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Wt, "ENGLISH", Units)
                    .AddNote(If(Corroded, "Section properties are corroded.", "Section properties are uncorroded."))
                    .SetAll("    Riser Elements", "Riser Elements:", "", 4, 80, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, True)
                End With
                Out.AddTable(Tab)
                Out.AddBlank()
                Return Out
            End Function

            ''' <summary>
            ''' Thermal growth of the riser from the installation temperature to the hot
            ''' temperature of each element: ΔL = α·(T − T_install)·L, summed up from the lowest
            ''' support.
            ''' </summary>
            Public Function CalcThermalExpansion(ByVal Supports As Module_Support.clsSupport_Collection, ByVal Install_Temp As Double,
                                                 ByVal Units As String, ByRef TOC As MecaOutput.clsTOC_Collection) As MecaOutput.clsOutput_Collection
                Dim Out As New MecaOutput.clsOutput_Collection
                Dim Base As Double = 0
                ' Without supports the growth is measured from 0; otherwise only the shell above
                ' the baseplate elevation grows.
                If Supports IsNot Nothing Then Base = Supports.FindBaseplateEl
                Dim L_Top As New ArrayList, L_Bot As New ArrayList, L_dT As New ArrayList, L_Alpha As New ArrayList, L_dL As New ArrayList, L_Sum As New ArrayList
                Dim Sum As Double = 0
                ' Walks from the bottom element upwards so Sum accumulates growth from the support
                ' towards the top.
                For i As Integer = List.Count - 1 To 0 Step -1
                    Dim E As clsRisElem = Item(i)
                    Dim Top As Double = E.Elev, Bot As Double = ElBot(E)
                    ' An element straddling the base counts only above it; an element wholly at or
                    ' below it gives L ≤ 0 and is left out of the table.
                    Dim L As Double = Top - Math.Max(Bot, Base)
                    If L <= 0 Then Continue For
                    Dim dT As Double = E.TempH - Install_Temp
                    ' Length goes from ft to in: AlphaH 6.5e-6 per degree, TempH 500 and install
                    ' 70 over 20 ft give 6.5e-6·430·240 ≈ 0.671 in.
                    Dim dL As Double = E.AlphaH * dT * L * 12
                    Sum += dL
                    ' Inserting at the front lists the rows from the top down, while each Sum
                    ' value is the total growth at that element's top.
                    L_Top.Insert(0, Top + Elev_Adj)
                    L_Bot.Insert(0, Math.Max(Bot, Base) + Elev_Adj)
                    L_dT.Insert(0, dT)
                    L_Alpha.Insert(0, E.AlphaH)
                    L_dL.Insert(0, dL)
                    L_Sum.Insert(0, Sum)
                Next
                Dim Tab As New MecaTables.clsTableData
                With Tab
                    .Cols.AddCol("El Top", "", MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Top, "ENGLISH", Units)
                    .Cols.AddCol("El Bot", "", MecaUnits.Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Bot, "ENGLISH", Units)
                    .Cols.AddCol("Delta T", "", MecaUnits.Unit_Temperature, HorizontalAlignment.Right, HorizontalAlignment.Center, L_dT, "ENGLISH", Units)
                    .Cols.AddCol("Alpha", "", MecaUnits.Unit_Exp, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Alpha, "ENGLISH", Units)
                    .Cols.AddCol("Growth", "Elem", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, L_dL, "ENGLISH", Units)
                    .Cols.AddCol("Growth", "at Top", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Sum, "ENGLISH", Units)
                    .AddNote("Growth = Alpha * (T hot - T install) * Length, summed from the lowest support")
                    .SetAll("    Thermal Expansion", "Thermal Expansion:", "", 4, 80, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, True)
                End With
                Out.AddTable(Tab)
                Out.AddBlank()
                Return Out
            End Function
        End Class


        ''' <summary>
        ''' Allowable stresses of a cylindrical element per AISC 360 (round HSS): compression
        ''' from the effective area (E7) and flexural buckling over Leff (E3), bending from yielding
        ''' and local buckling (F8); Ω = 1.67 for ASD, φ = 0.9 otherwise. Stresses in psi.
        ''' </summary>
        Public Class clsAISCAllow
            Public Property ASD As Boolean = True
            Public Property FaAllow As Double
            Public Property FbAllow As Double

            ''' <summary>
            ''' Sets FaAllow and FbAllow for one element and condition; RisElems is not read, and
            ''' Leff, area, radius of gyration and section moduli come from the element, so
            ''' composite sections feed in where set.
            ''' </summary>
            Public Sub Calc_AISC_Cylinder(ByVal El As clsRisElem, ByVal RisElems As clsRisElem_Collection, ByVal Corroded As Boolean, ByVal Hot As Boolean)
                Dim t As Double = El.Thick(Corroded)
                Dim Fy As Double = El.Fy(Hot), E As Double = El.E(Hot)
                ' Cleared first so an early exit leaves both allowables at 0 instead of values
                ' from an earlier call.
                FaAllow = 0
                FbAllow = 0
                ' Without thickness, yield or modulus no allowable is given.
                If t <= 0 Or Fy <= 0 Or E <= 0 Then Exit Sub
                ' D/t uses the OD in inches over the thickness in inches for the chosen condition.
                Dim Dt As Double = El.OD * 12 / t
                Dim Ag As Double = El.Area(Corroded)
                Dim Ae As Double = Ag
                ' With E 29e6 and Fy 36000 psi the limit is 0.11·805.6 ≈ 88.6; OD 120 in and t
                ' 0.375 in give D/t = 320, so Ae = (0.038·805.6/320 + 2/3)·Ag ≈ 0.762·Ag.
                If Dt > 0.11 * E / Fy Then Ae = Math.Min(1, 0.038 * E / (Fy * Dt) + 2.0 / 3.0) * Ag
                Dim r As Double = El.RadOfGyration(Corroded)
                ' Leff in ft times 12 over r in in; a zero r makes KL/r 0, which the next branch
                ' treats as no buckling.
                Dim KLr As Double = If(r > 0, El.Leff * 12 / r, 0)
                Dim Fcr As Double
                If KLr <= 0 Then
                    Fcr = Fy
                Else
                    Dim Fe As Double = Math.PI ^ 2 * E / KLr ^ 2
                    ' The inelastic curve applies up to 4.71·√(E/Fy), about 133.7 for E 29e6 and
                    ' Fy 36000; beyond it the elastic 0.877·Fe governs.
                    If KLr <= 4.71 * Math.Sqrt(E / Fy) Then Fcr = 0.658 ^ (Fy / Fe) * Fy Else Fcr = 0.877 * Fe
                End If
                Dim Pn As Double = Fcr * Ae
                ' The capacity is spread over the gross area, so local buckling enters as the
                ' Ae/Ag ratio and FaAllow comes out as a stress.
                FaAllow = If(ASD, Pn / 1.67, Pn * 0.9) / Ag
                Dim S As Double = El.SecMod(Corroded)
                Dim Mn As Double = Fy * El.Zplastic(Corroded)
                ' Bending starts at the plastic moment; with D/t = 320 above 0.31·805.6 ≈ 249.7,
                ' local buckling gives 0.33·29e6/320 ≈ 29906 psi times S, which governs and gives
                ' FbAllow ≈ 17908 psi in ASD.
                If Dt > 0.07 * E / Fy And Dt <= 0.31 * E / Fy Then
                    Mn = Math.Min(Mn, (0.021 * E / Dt + Fy) * S)
                ElseIf Dt > 0.31 * E / Fy Then
                    Mn = Math.Min(Mn, 0.33 * E / Dt * S)
                End If
                ' The moment capacity is converted back to a stress over the elastic modulus; a
                ' zero S leaves FbAllow at 0.
                If S > 0 Then FbAllow = If(ASD, Mn / 1.67, Mn * 0.9) / S
            End Sub
        End Class

        ''' <summary>
        ''' Largest axial force (lb), shear (lb) and bending moment (in-lb) at one end of a
        ''' member over the load combinations of a solved model.
        ''' </summary>
        Friend Sub Max_Memb_End_Forces(ByVal FEA As Object, ByVal MembNum As Integer, ByVal EndNum As Integer,
                                       ByRef W As Double, ByRef V As Double, ByRef M As Double)
            ' Results start at 0, so a missing model or no combinations returns zeros rather than
            ' stale caller values.
            W = 0
            V = 0
            M = 0
            ' FEA is typed as Object, so its members are resolved at run time; the shown caller
            ' passes a clsRisFEA.
            If FEA Is Nothing OrElse FEA.LoadInfo Is Nothing Then Exit Sub
            For Each LI As Object In FEA.LoadInfo
                ' Primary loads are skipped so only the load combinations count toward the maxima.
                If LI.PrimaryLoad Then Continue For
                ' The load number is passed as text through StrInt; a combination with no stored
                ' forces is passed over.
                Dim F As Object = FEA.MemberEndForces.GetForces(MembNum, EndNum, MecaGeneral.StrInt(LI.LoadNum), 0)
                If F Is Nothing Then Continue For
                ' Each maximum is taken separately, so W, V and M can come from different
                ' combinations; shear and moment are the resultants of their two transverse
                ' components and axial force is taken by magnitude.
                W = Math.Max(W, Math.Abs(CDbl(F.Fx)))
                V = Math.Max(V, Math.Sqrt(CDbl(F.Fy) ^ 2 + CDbl(F.Fz) ^ 2))
                M = Math.Max(M, Math.Sqrt(CDbl(F.My) ^ 2 + CDbl(F.Mz) ^ 2))
            Next
        End Sub

    End Module
End Namespace
