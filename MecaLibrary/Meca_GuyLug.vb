' Holds the guy lug data for a guyed stack: one clsGuyLugDetail per guy set, gathered in
' clsGuyLugDetail_Collection. Each lug carries two parallel sets of plate dimensions, one for a
' single lug and one for a double lug. The short read-only properties Bt, Hd, Pd, Pt and Fw pick
' the set that matches GuyLugType, so callers can read one name whatever the type. Radius combines
' a shell diameter in feet with lug dimensions in inches to place the hole in feet. The collection
' builds lugs field by field from the editor's values, returns Nothing rather than throwing for a
' bad index, and copies itself by cloning each lug.
Namespace MecaLibrary
    ''' <summary>
    ''' Guy lug details, one per guy set: a "Single" lug (one plate with a repad band and a
    ''' ring) or a "Double" lug (two plates between stiffeners). Dimensions are in inches.
    ''' </summary>
    Public Module Meca_GuyLug

        ''' <summary>
        ''' A plain data holder whose setters store values as given, without checks. Both dimension
        ''' sets may hold values at once, and only the type string decides which set the switching
        ''' properties read.
        ''' </summary>
        Public Class clsGuyLugDetail
            Private _GuySetNumber As Integer
            ''' <summary>
            ''' Defaults to "None", which IsDouble treats like any other non-double type. An unset
            ''' lug therefore reads the single-lug fields through Bt, Hd, Pd, Pt and Fw, and
            ''' EffGuyLugType labels it "None".
            ''' </summary>
            Private _GuyLugType As String = "None"
            ''' <summary>
            ''' Kept in feet, per its property comment, unlike the lug dimensions, which are in
            ''' inches.
            ''' </summary>
            Private _Elevation As Double
            Private _GuyWireDia As Double
            ''' <summary>
            ''' Defaults to True, but the collection's long Add overwrites it with the supplied
            ''' value.
            ''' </summary>
            Private _IsWireRope As Boolean = True
            Private _GuyLugDescription As String = ""
            ''' <summary>
            ''' A default material only; the long Add replaces it with whatever is passed, including
            ''' an empty string.
            ''' </summary>
            Private _Material As String = "A-36"
            ''' <summary>
            ''' Starts False, so a lug made with New stays invalid until a caller sets it.
            ''' </summary>
            Private _IsValidData As Boolean
            ''' <summary>
            ''' Each instance starts with its own empty change collection. Clone copies only the
            ''' reference, so a clone and its source share this collection until one of them is
            ''' given a new one through the setter.
            ''' </summary>
            Private _Chg_Viewport As New Module_Eyeshot.clsEntityChange_Collection
            ''' <summary>
            ''' Follows the same ownership rule as the editor collection: it is created empty for
            ''' each instance and is shared, not copied, by Clone.
            ''' </summary>
            Private _Chg_Viewport_DrawPart As New Module_Eyeshot.clsEntityChange_Collection

            ''' <summary>
            ''' Identifies the guy set the lug belongs to. The collection does not key on it, so
            ''' lookups go by list index.
            ''' </summary>
            Public Property GuySetNumber() As Integer
                Get
                    Return _GuySetNumber
                End Get
                Set(ByVal value As Integer)
                    _GuySetNumber = value
                End Set
            End Property
            ''' <summary>"Single", "Double" or "None".</summary>
            Public Property GuyLugType() As String
                Get
                    Return _GuyLugType
                End Get
                Set(ByVal value As String)
                    _GuyLugType = value
                End Set
            End Property
            ''' <summary>Elevation of the guy set (ft).</summary>
            Public Property Elevation() As Double
                Get
                    Return _Elevation
                End Get
                Set(ByVal value As Double)
                    _Elevation = value
                End Set
            End Property
            Public Property GuyWireDia() As Double
                Get
                    Return _GuyWireDia
                End Get
                Set(ByVal value As Double)
                    _GuyWireDia = value
                End Set
            End Property
            Public Property IsWireRope() As Boolean
                Get
                    Return _IsWireRope
                End Get
                Set(ByVal value As Boolean)
                    _IsWireRope = value
                End Set
            End Property
            Public Property GuyLugDescription() As String
                Get
                    Return _GuyLugDescription
                End Get
                Set(ByVal value As String)
                    _GuyLugDescription = value
                End Set
            End Property
            Public Property Material() As String
                Get
                    Return _Material
                End Get
                Set(ByVal value As String)
                    _Material = value
                End Set
            End Property
            ''' <summary>True once the lug has been defined in the editor.</summary>
            Public Property IsValidData() As Boolean
                Get
                    Return _IsValidData
                End Get
                Set(ByVal value As Boolean)
                    _IsValidData = value
                End Set
            End Property
            ''' <summary>Edits made to the lug drawing of the editor.</summary>
            Public Property Chg_Viewport() As Module_Eyeshot.clsEntityChange_Collection
                Get
                    Return _Chg_Viewport
                End Get
                Set(ByVal value As Module_Eyeshot.clsEntityChange_Collection)
                    _Chg_Viewport = value
                End Set
            End Property
            ''' <summary>Edits made to the lug drawing of the part view.</summary>
            Public Property Chg_Viewport_DrawPart() As Module_Eyeshot.clsEntityChange_Collection
                Get
                    Return _Chg_Viewport_DrawPart
                End Get
                Set(ByVal value As Module_Eyeshot.clsEntityChange_Collection)
                    _Chg_Viewport_DrawPart = value
                End Set
            End Property
            ''' <summary>
            ''' Starts the single-lug dimensions, which are read through A, B, D, Rt, Rt1 and Rs,
            ''' and through Bt, Hd, Pd, Pt and Fw when the type is not Double.
            ''' </summary>
            Private _DistFromODOfRepadToHole As Double
            Public Property DistFromODOfRepadToHole() As Double
                Get
                    Return _DistFromODOfRepadToHole
                End Get
                Set(ByVal value As Double)
                    _DistFromODOfRepadToHole = value
                End Set
            End Property
            ''' <summary>
            ''' The single-lug counterpart of LugRadius. B returns it with no test of the type, so B
            ''' gives this value even for a double lug.
            ''' </summary>
            Private _RadiusOfLug As Double
            Public Property RadiusOfLug() As Double
                Get
                    Return _RadiusOfLug
                End Get
                Set(ByVal value As Double)
                    _RadiusOfLug = value
                End Set
            End Property
            Private _DistFromTopOfLugToHole As Double
            Public Property DistFromTopOfLugToHole() As Double
                Get
                    Return _DistFromTopOfLugToHole
                End Get
                Set(ByVal value As Double)
                    _DistFromTopOfLugToHole = value
                End Set
            End Property
            Private _SingleLugThickness As Double
            Public Property SingleLugThickness() As Double
                Get
                    Return _SingleLugThickness
                End Get
                Set(ByVal value As Double)
                    _SingleLugThickness = value
                End Set
            End Property
            Private _SingleHoleDiameter As Double
            Public Property SingleHoleDiameter() As Double
                Get
                    Return _SingleHoleDiameter
                End Get
                Set(ByVal value As Double)
                    _SingleHoleDiameter = value
                End Set
            End Property
            Private _StiffeningRingThickness As Double
            Public Property StiffeningRingThickness() As Double
                Get
                    Return _StiffeningRingThickness
                End Get
                Set(ByVal value As Double)
                    _StiffeningRingThickness = value
                End Set
            End Property
            Private _RepadBandThickness As Double
            Public Property RepadBandThickness() As Double
                Get
                    Return _RepadBandThickness
                End Get
                Set(ByVal value As Double)
                    _RepadBandThickness = value
                End Set
            End Property
            Private _RepadBandExtensionAboveOrBelowLug As Double
            Public Property RepadBandExtensionAboveOrBelowLug() As Double
                Get
                    Return _RepadBandExtensionAboveOrBelowLug
                End Get
                Set(ByVal value As Double)
                    _RepadBandExtensionAboveOrBelowLug = value
                End Set
            End Property
            Private _CheekPlateThickness As Double
            Public Property CheekPlateThickness() As Double
                Get
                    Return _CheekPlateThickness
                End Get
                Set(ByVal value As Double)
                    _CheekPlateThickness = value
                End Set
            End Property
            Private _CheekPlateOD As Double
            Public Property CheekPlateOD() As Double
                Get
                    Return _CheekPlateOD
                End Get
                Set(ByVal value As Double)
                    _CheekPlateOD = value
                End Set
            End Property
            Private _SingleFilletWeldLegSize As Double
            Public Property SingleFilletWeldLegSize() As Double
                Get
                    Return _SingleFilletWeldLegSize
                End Get
                Set(ByVal value As Double)
                    _SingleFilletWeldLegSize = value
                End Set
            End Property
            ''' <summary>
            ''' Starts the double-lug dimensions, which are read through H, Hl, R, Hs and Ts, and
            ''' through Bt, Hd, Pd, Pt and Fw when IsDouble is true.
            ''' </summary>
            Private _LugHeight As Double
            Public Property LugHeight() As Double
                Get
                    Return _LugHeight
                End Get
                Set(ByVal value As Double)
                    _LugHeight = value
                End Set
            End Property
            Private _DistFromEdgeOfStiffenerToHole As Double
            Public Property DistFromEdgeOfStiffenerToHole() As Double
                Get
                    Return _DistFromEdgeOfStiffenerToHole
                End Get
                Set(ByVal value As Double)
                    _DistFromEdgeOfStiffenerToHole = value
                End Set
            End Property
            ''' <summary>
            ''' The double-lug counterpart of RadiusOfLug; R returns it regardless of GuyLugType.
            ''' </summary>
            Private _LugRadius As Double
            Public Property LugRadius() As Double
                Get
                    Return _LugRadius
                End Get
                Set(ByVal value As Double)
                    _LugRadius = value
                End Set
            End Property
            Private _LugThickness As Double
            Public Property LugThickness() As Double
                Get
                    Return _LugThickness
                End Get
                Set(ByVal value As Double)
                    _LugThickness = value
                End Set
            End Property
            Private _HoleDiameter As Double
            Public Property HoleDiameter() As Double
                Get
                    Return _HoleDiameter
                End Get
                Set(ByVal value As Double)
                    _HoleDiameter = value
                End Set
            End Property
            Private _ThicknessOfCheekPlate As Double
            Public Property ThicknessOfCheekPlate() As Double
                Get
                    Return _ThicknessOfCheekPlate
                End Get
                Set(ByVal value As Double)
                    _ThicknessOfCheekPlate = value
                End Set
            End Property
            ''' <summary>
            ''' The double-lug counterpart of CheekPlateOD; Pd picks between the two by type.
            ''' </summary>
            Private _ODOfCheckPlate As Double
            Public Property ODOfCheckPlate() As Double
                Get
                    Return _ODOfCheckPlate
                End Get
                Set(ByVal value As Double)
                    _ODOfCheckPlate = value
                End Set
            End Property
            Private _DepthOfStiffeners As Double
            Public Property DepthOfStiffeners() As Double
                Get
                    Return _DepthOfStiffeners
                End Get
                Set(ByVal value As Double)
                    _DepthOfStiffeners = value
                End Set
            End Property
            Private _ThicknessOfStiffeners As Double
            Public Property ThicknessOfStiffeners() As Double
                Get
                    Return _ThicknessOfStiffeners
                End Get
                Set(ByVal value As Double)
                    _ThicknessOfStiffeners = value
                End Set
            End Property
            Private _FilletWeldLegSize As Double
            Public Property FilletWeldLegSize() As Double
                Get
                    Return _FilletWeldLegSize
                End Get
                Set(ByVal value As Double)
                    _FilletWeldLegSize = value
                End Set
            End Property

            Private ReadOnly Property IsDouble() As Boolean
                Get
                    ' The test ignores case and surrounding spaces, so " double " and "Double"
                    ' both match. Nothing, "None", "Single" or any other text gives False and
                    ' sends the switching properties to the single-lug fields.
                    Return GuyLugType IsNot Nothing AndAlso GuyLugType.Trim.ToUpper = "DOUBLE"
                End Get
            End Property
            ''' <summary>Single: distance from the outside of the repad band to the hole (in).</summary>
            Public ReadOnly Property A() As Double
                Get
                    ' Returned as stored, with no check of GuyLugType; Radius adds it to Rt1 only
                    ' for a lug that is not double.
                    Return DistFromODOfRepadToHole
                End Get
            End Property
            ''' <summary>Single: outer radius of the lug around the hole (in).</summary>
            Public ReadOnly Property B() As Double
                Get
                    Return RadiusOfLug
                End Get
            End Property
            ''' <summary>Single: distance from the top of the lug to the hole (in).</summary>
            Public ReadOnly Property D() As Double
                Get
                    Return DistFromTopOfLugToHole
                End Get
            End Property
            ''' <summary>Single: thickness of the stiffening ring on top of the lug (in).</summary>
            Public ReadOnly Property Rt() As Double
                Get
                    Return StiffeningRingThickness
                End Get
            End Property
            ''' <summary>Single: thickness of the repad band (in).</summary>
            Public ReadOnly Property Rt1() As Double
                Get
                    Return RepadBandThickness
                End Get
            End Property
            ''' <summary>Single: extension of the repad band above and below the lug (in).</summary>
            Public ReadOnly Property Rs() As Double
                Get
                    Return RepadBandExtensionAboveOrBelowLug
                End Get
            End Property
            ''' <summary>Double: height of the lugs (in).</summary>
            Public ReadOnly Property H() As Double
                Get
                    Return LugHeight
                End Get
            End Property
            ''' <summary>Double: distance from the edge of the stiffeners to the hole (in).</summary>
            Public ReadOnly Property Hl() As Double
                Get
                    Return DistFromEdgeOfStiffenerToHole
                End Get
            End Property
            ''' <summary>Double: outer radius of the lugs around the hole (in).</summary>
            Public ReadOnly Property R() As Double
                Get
                    Return LugRadius
                End Get
            End Property
            ''' <summary>Double: radial depth of the stiffeners (in).</summary>
            Public ReadOnly Property Hs() As Double
                Get
                    Return DepthOfStiffeners
                End Get
            End Property
            ''' <summary>Double: thickness of the stiffeners (in).</summary>
            Public ReadOnly Property Ts() As Double
                Get
                    Return ThicknessOfStiffeners
                End Get
            End Property
            ''' <summary>Thickness of the lug plate (in).</summary>
            Public ReadOnly Property Bt() As Double
                Get
                    ' Example: with GuyLugType "Double", LugThickness 1.0 and SingleLugThickness
                    ' 0.75, Bt is 1.0. Change the type to "Single" and the same object reports
                    ' 0.75 without any field being rewritten.
                    Return If(IsDouble, LugThickness, SingleLugThickness)
                End Get
            End Property
            ''' <summary>Diameter of the hole (in).</summary>
            Public ReadOnly Property Hd() As Double
                Get
                    ' Uses the same switch as Bt: HoleDiameter for a double lug,
                    ' SingleHoleDiameter otherwise.
                    Return If(IsDouble, HoleDiameter, SingleHoleDiameter)
                End Get
            End Property
            ''' <summary>Diameter of the cheek (pin) plates (in).</summary>
            Public ReadOnly Property Pd() As Double
                Get
                    ' Returns ODOfCheckPlate for a double lug and CheekPlateOD for every other
                    ' type.
                    Return If(IsDouble, ODOfCheckPlate, CheekPlateOD)
                End Get
            End Property
            ''' <summary>Thickness of the cheek (pin) plates (in).</summary>
            Public ReadOnly Property Pt() As Double
                Get
                    ' Returns ThicknessOfCheekPlate for a double lug and CheekPlateThickness
                    ' otherwise. Swapping these two similarly named fields would change which lug
                    ' type the value belongs to.
                    Return If(IsDouble, ThicknessOfCheekPlate, CheekPlateThickness)
                End Get
            End Property
            ''' <summary>Fillet weld leg size (in).</summary>
            Public ReadOnly Property Fw() As Double
                Get
                    ' Returns FilletWeldLegSize for a double lug and SingleFilletWeldLegSize for
                    ' every other type, including "None".
                    Return If(IsDouble, FilletWeldLegSize, SingleFilletWeldLegSize)
                End Get
            End Property

            ''' <summary>
            ''' The lug as the drawings name it: "Single Lug", "Double Lug", or the type as it is.
            ''' </summary>
            Public Function EffGuyLugType() As String
                ' This guard comes before Trim, which would throw on Nothing.
                If GuyLugType Is Nothing Then Return ""
                ' Uses the same case and space normalisation as IsDouble, so the label and the
                ' chosen dimension set always agree.
                Select Case GuyLugType.Trim.ToUpper
                    Case "SINGLE"
                        Return "Single Lug"
                    Case "DOUBLE"
                        Return "Double Lug"
                    Case Else
                        ' Any other text, such as the default "None", comes back trimmed but with
                        ' its case kept: "  none " gives "none".
                        Return GuyLugType.Trim
                End Select
            End Function

            ''' <summary>
            ''' Radius from the stack axis to the hole of the lug (ft), for a shell of diameter
            ''' Dia (ft).
            ''' </summary>
            Public Function Radius(ByVal Dia As Double) As Single
                ' Adds the stiffener depth and the stiffener-to-hole distance to the shell radius,
                ' dividing by 12 to turn inches into feet. Example: Dia 6, Hs 8 and Hl 4 give 3 +
                ' 12/12 = 4.0 ft.
                If IsDouble Then Return CSng(Dia / 2 + (Hs + Hl) / 12)
                ' Every non-double type, including "None", uses the repad band thickness plus the
                ' repad-to-hole distance. Example: Dia 6, Rt1 0.5 and A 5.5 give 3 + 6/12 = 3.5
                ' ft. CSng narrows the result to Single, so it carries fewer significant digits
                ' than the Double inputs.
                Return CSng(Dia / 2 + (Rt1 + A) / 12)
            End Function

            Public Function Clone() As clsGuyLugDetail
                ' MemberwiseClone copies each field. Numbers, booleans and strings behave as
                ' independent values, but both lugs hold the same two change collection objects,
                ' so edits recorded through one lug show in the other.
                Dim Inst As clsGuyLugDetail = DirectCast(Me.MemberwiseClone, clsGuyLugDetail)
                Return Inst
            End Function
        End Class

        ''' <summary>
        ''' Wraps the untyped list from CollectionBase with a typed Add, Item and Clone. Index order
        ''' is insertion order, and Add does not stop two lugs from sharing a GuySetNumber.
        ''' </summary>
        Public Class clsGuyLugDetail_Collection
            Inherits CollectionBase

            Public Sub Add(ByVal Inst As clsGuyLugDetail)
                ' Stores the given object itself, not a copy, so later changes to Inst show
                ' through the collection.
                List.Add(Inst)
            End Sub

            ''' <summary>Adds a lug with all its data, in the order of the editor.</summary>
            Public Sub Add(ByVal _GuySetNumber As Integer, ByVal _GuyLugType As String, ByVal _Elevation As Double, ByVal _GuyWireDia As Double,
                           ByVal _IsWireRope As Boolean, ByVal _DistFromODOfRepadToHole As Double, ByVal _RadiusOfLug As Double, ByVal _DistFromTopOfLugToHole As Double, ByVal _SingleLugThickness As Double, ByVal _SingleHoleDiameter As Double, ByVal _StiffeningRingThickness As Double, ByVal _RepadBandThickness As Double, ByVal _RepadBandExtensionAboveOrBelowLug As Double, ByVal _CheekPlateThickness As Double, ByVal _CheekPlateOD As Double, ByVal _SingleFilletWeldLegSize As Double, ByVal _LugHeight As Double, ByVal _DistFromEdgeOfStiffenerToHole As Double, ByVal _LugRadius As Double, ByVal _LugThickness As Double, ByVal _HoleDiameter As Double, ByVal _ThicknessOfCheekPlate As Double, ByVal _ODOfCheckPlate As Double, ByVal _DepthOfStiffeners As Double, ByVal _ThicknessOfStiffeners As Double, ByVal _FilletWeldLegSize As Double,
                           ByVal _GuyLugDescription As String, ByVal _Material As String, ByVal _IsValidData As Boolean)
                ' Arguments are positional and almost all Double, so swapping two of them still
                ' compiles but stores a value in the wrong field. Their order follows the field
                ' layout: the single-lug set first, then the double-lug set. The change
                ' collections are not parameters, so a lug built here starts with empty ones.
                Dim Inst As New clsGuyLugDetail
                With Inst
                    .GuySetNumber = _GuySetNumber
                    .GuyLugType = _GuyLugType
                    .Elevation = _Elevation
                    .GuyWireDia = _GuyWireDia
                    .IsWireRope = _IsWireRope
                    .DistFromODOfRepadToHole = _DistFromODOfRepadToHole
                    .RadiusOfLug = _RadiusOfLug
                    .DistFromTopOfLugToHole = _DistFromTopOfLugToHole
                    .SingleLugThickness = _SingleLugThickness
                    .SingleHoleDiameter = _SingleHoleDiameter
                    .StiffeningRingThickness = _StiffeningRingThickness
                    .RepadBandThickness = _RepadBandThickness
                    .RepadBandExtensionAboveOrBelowLug = _RepadBandExtensionAboveOrBelowLug
                    .CheekPlateThickness = _CheekPlateThickness
                    .CheekPlateOD = _CheekPlateOD
                    .SingleFilletWeldLegSize = _SingleFilletWeldLegSize
                    .LugHeight = _LugHeight
                    .DistFromEdgeOfStiffenerToHole = _DistFromEdgeOfStiffenerToHole
                    .LugRadius = _LugRadius
                    .LugThickness = _LugThickness
                    .HoleDiameter = _HoleDiameter
                    .ThicknessOfCheekPlate = _ThicknessOfCheekPlate
                    .ODOfCheckPlate = _ODOfCheckPlate
                    .DepthOfStiffeners = _DepthOfStiffeners
                    .ThicknessOfStiffeners = _ThicknessOfStiffeners
                    .FilletWeldLegSize = _FilletWeldLegSize
                    .GuyLugDescription = _GuyLugDescription
                    .Material = _Material
                    .IsValidData = _IsValidData
                End With
                ' Appends the lug at the end, so its index equals the Count before the call.
                List.Add(Inst)
            End Sub

            ''' <summary>The lug at index, or Nothing past the end (the editor tests for Nothing).</summary>
            Default Public ReadOnly Property Item(ByVal index As Integer) As clsGuyLugDetail
                Get
                    ' A negative index, or one at or past Count, returns Nothing instead of
                    ' raising, so callers must test the result before using it.
                    If index < 0 Or index >= List.Count Then Return Nothing
                    Return CType(List.Item(index), clsGuyLugDetail)
                End Get
            End Property

            ''' <summary>The lug at index, or Nothing when there is none.</summary>
            Public Function ElementAtOrDefault(ByVal index As Integer) As clsGuyLugDetail
                If index < 0 Or index >= List.Count Then Return Nothing
                ' The bounds test above repeats the one inside Item, so the result is identical to
                ' calling Item directly.
                Return Item(index)
            End Function

            ''' <summary>
            ''' Builds a new collection of per-lug clones in the same order. The lug objects are
            ''' new, but through clsGuyLugDetail.Clone each one still shares its change collections
            ''' with the source lug.
            ''' </summary>
            Public Function Clone() As clsGuyLugDetail_Collection
                Dim Inst As New clsGuyLugDetail_Collection
                For Each G As clsGuyLugDetail In List
                    ' Uses the single-argument Add, so each clone is stored as is and not copied
                    ' again.
                    Inst.Add(G.Clone)
                Next
                Return Inst
            End Function
        End Class

    End Module
End Namespace
