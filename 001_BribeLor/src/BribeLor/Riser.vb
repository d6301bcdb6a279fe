' Holds the analysis-type labels and the stored state of clsRiser, a riser model that gathers
' geometry, materials, attachments, loads, supports, damping data, analysis settings and a
' viewport change list into one object. Most object and collection fields are created with New
' where they are declared, so they exist from construction and a setter simply swaps in the stored
' object. Stack_Ht is the one setter with a side effect: it also writes the elevation of the first
' material entry. Elev_Adj, Encl_Elev and the four damping properties keep no state of their own
' and read and write through RefElevs and Damp_Criteria.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Math
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Graphics
Imports MecaLibrary.Module_Eyeshot
Imports MecaLibrary.Module_Code_Enum
Imports MecaLibrary.Riser_Diameters
Imports MecaLibrary.Riser_Elements
Imports MecaLibrary.Riser_Thickness
Imports MecaLibrary.Module_Layers
Imports MecaLibrary.MembJointLoads

Namespace BribeLor
Partial Public Module Riser

    '---------------------------------------------------------------------------
    '   Analysis Types
    '---------------------------------------------------------------------------
    Public Const AnalType_Lift_2Pt = "Lifting 2 Pt"
    ''' <summary>
    ''' These labels are plain text values, so anything that stores or compares an analysis type
    ''' against them must use exactly this spelling and spacing; the two lifting labels differ only
    ''' in the digit before Pt.
    ''' </summary>
    Public Const AnalType_Lift_3Pt = "Lifting 3 Pt"
    Public Const AnalType_Analysis = "Analysis"
    ''' <summary>
    ''' Like the others this is a String constant, so changing its text changes the value any saved
    ''' or compared analysis type must match.
    ''' </summary>
    Public Const AnalType_NatFreq = "Natural Frequency"

    Partial Public Class clsRiser
        Implements ICloneable

        ''' <summary>
        ''' Backing value for Stack_Ht, zero until set. Assigning this field directly skips the
        ''' property setter, so the first material's Elev would then no longer match the stack
        ''' height.
        ''' </summary>
        Private _stackHeight As Double

        ''' <summary>
        ''' Created with the riser. Elev_Adj and Encl_Elev keep no copies of their own and read or
        ''' write through whatever object this field holds at the time.
        ''' </summary>
        Private _refElevs As New MecaLibrary.Meca_RefElevs.clsRefElevs

        ''' <summary>
        ''' Cone count as entered; the setter stores any integer, including zero or a negative
        ''' value, with no check against the diameter or thickness collections.
        ''' </summary>
        Private _numOfCones As Integer

        ''' <summary>
        ''' Weight and center of gravity are kept as separate uncorroded and corroded pairs. All
        ''' four start at zero, and this class only stores them: their setters do no calculation or
        ''' cross check.
        ''' </summary>
        Private _wtUncorroded As Double
        Private _wtCorroded As Double
        Private _cogUncorroded As Double
        Private _cogCorroded As Double

        ''' <summary>
        ''' Diameter and thickness collections are instantiated at declaration, so a new riser can
        ''' be filled through Diameters and Thickness without first assigning a collection.
        ''' </summary>
        Private _diameters As New MecaLibrary.Riser_Diameters.clsDiameter_Collection
        Private _thickness As New MecaLibrary.Riser_Thickness.clsThickness_Collection

        Private _corrosion As New IxmeTo.Riser_Corrosion.clsCorrosion_Collection
        ''' <summary>
        ''' No entry is added to the material collection in this class, yet the Stack_Ht setter
        ''' writes its item 0, so an entry must be present before the stack height is set.
        ''' </summary>
        Private _risMatls As New IxmeTo.Riser_Material.clsRisMatl_Collection

        ''' <summary>
        ''' Two stiffening ring collections of different types are kept side by side; StiffRings and
        ''' RiserStiffRings each expose one, and filling one leaves the other unchanged.
        ''' </summary>
        Private _stiffRings As New MecaLibrary.Stiffening_Rings.clsStiffener_Collection
        Private _riserStiffRings As New MecaLibrary.Stiffening_Rings.clsRiserStiffeningRing_Collection

        Private _verStiffs As New IxmeTo.VerStiff_Module.clsVerStiff_Collection
        Private _strucFlanges As New MecaLibrary.StrucFlanges.clsStrucFlange_Collection

        ''' <summary>
        ''' Ladder and platform collections are independent of each other; nothing in this class
        ''' checks one against the other.
        ''' </summary>
        Private _ladders As New IxmeTo.Ladder.clsLadder_Collection
        Private _platforms As New IxmeTo.Platform_Module.clsPlatform_Collection

        Private _piping As New IxmeTo.Piping.clsPiping_Collection
        Private _pressures As New IxmeTo.Riser_Pressure.clsPressure_Collection

        Private _refractory As New IxmeTo.Refractory_Module.clsRefractory_Collection

        ''' <summary>
        ''' GenAttachUni and GenAttachConc attachments live in two separate collections of different
        ''' types; the flare, by contrast, is a single clsFlare object rather than a collection.
        ''' </summary>
        Private _genAttachUni As New IxmeTo.GenAttachUni.clsGenAttachUni_Collection
        Private _genAttachConc As New IxmeTo.GenAttachConc.clsGenAttachConc_Collection
        Private _jackets As New IxmeTo.Jacket.clsJacket_Collection
        Private _flare As New IxmeTo.Flare.clsFlare

        Private _extLoads As New IxmeTo.ExtLoad_Module.clsExtLoad_Collection

        ''' <summary>
        ''' The base plate is one object, not a collection, and exists from construction.
        ''' </summary>
        Private _basePlate As New MecaLibrary.Baseplate_Module.clsBaseplate

        ''' <summary>
        ''' Supports, breech and nozzle collections; the nozzle collection is exposed under the name
        ''' NozRound rather than a name matching this field.
        ''' </summary>
        Private _risSupports As New MecaLibrary.Module_Support.clsSupport_Collection
        Private _breech As New IxmeTo.Module_Breech.clsBreech_Collection
        Private _nozzles As New IxmeTo.Module_Nozzle.clsNozzle_Collection

        ''' <summary>
        ''' Damping criteria object created with the riser; four properties further down delegate
        ''' into it.
        ''' </summary>
        Private _dampCriteria As New IxmeTo.Damp_Criteria_Module.clsDamp_Criteria

        Private _guys As New MecaLibrary.Module_Guys.clsGuySys

        ''' <summary>
        ''' Three separate instances of the same element collection type; RisElems, Elems_Drawing
        ''' and Elems_Wt each expose one, so changes made through one property are not seen through
        ''' the other two.
        ''' </summary>
        Private _risElems As New MecaLibrary.Riser_Elements.clsRisElem_Collection
        Private _elemsDrawing As New MecaLibrary.Riser_Elements.clsRisElem_Collection
        Private _elemsWt As New MecaLibrary.Riser_Elements.clsRisElem_Collection

        ''' <summary>
        ''' Member joint load collection, exposed through RisMasses.
        ''' </summary>
        Private _risMasses As New MecaLibrary.MembJointLoads.clsRisMembJointLoad_Collection

        Private _backGroundColor As New IxmeTo.clsBackGroundColor

        '---------------------------------------------------------------------------
        '   Analysis Settings and Eyeshot Change Collection
        '---------------------------------------------------------------------------
        Private _settings As New Classes_Settings.clsSettings_Analysis
        ''' <summary>
        ''' Change collection for the main Eyeshot viewport, kept on the riser and reachable through
        ''' chg_MainViewport.
        ''' </summary>
        Private _chgMainViewportCol As New MecaLibrary.Module_Eyeshot.clsEntityChange_Collection

        '---------------------------------------------------------------------------
        '   Units System
        '---------------------------------------------------------------------------
        Private _units As String

        ''' <summary>
        ''' Unlike the object fields above, _lift is declared without New, so Lift returns Nothing
        ''' until a clsLift is assigned; callers must check for Nothing before using its members.
        ''' </summary>
        Private _lift As IxmeTo.Module_Lift.clsLift
        ''' <summary>
        ''' A public field rather than a property, created with the riser; other code can read it or
        ''' replace it directly with no setter in between.
        ''' </summary>
        Public Codes As New IxmeTo.Module_Codes.clsCodes
        ''' <summary>
        ''' A second breech collection whose type differs from _breech; Breech1_col and Breech
        ''' expose the two separately.
        ''' </summary>
        Private _breech1Col As New IxmeTo.Module_Breech.clsBreech1_Collection

        ''' <summary>
        ''' Free-text units name with no default, so it is Nothing until assigned, and the setter
        ''' accepts any string without checking it.
        ''' </summary>
        Public Property Units() As String
            Get
                Units = _units
            End Get
            Set(ByVal value As String)
                _units = value
            End Set
        End Property

        '================================================================
        '   Stack Ht
        '================================================================
        Public Property Stack_Ht() As Double
            Get
                ' Reading the height only returns the stored value; it never consults the
                ' materials.
                Stack_Ht = _stackHeight
            End Get
            Set(ByVal Value As Double)
                ' The height is stored first and then copied to the first material, so both agree;
                ' for example, setting 120 leaves Stack_Ht and RisMatls.Item(0).Elev both at 120.
                _stackHeight = Value
                ' Item 0 must already exist in RisMatls when this runs, since the setter indexes
                ' it without checking the count.
                Me.RisMatls.Item(0).Elev = Value
            End Set
        End Property
        ''' <summary>
        ''' Swapping the RefElevs object redirects Elev_Adj and Encl_Elev to the new instance at
        ''' once, since neither caches a value.
        ''' </summary>
        Public Property RefElevs() As MecaLibrary.Meca_RefElevs.clsRefElevs
            Get
                Return Me._refElevs
            End Get
            Set(ByVal value As MecaLibrary.Meca_RefElevs.clsRefElevs)
                Me._refElevs = value
            End Set
        End Property

        '================================================================
        '   Num of Cones
        '================================================================
        Public Property Num_Of_Cones() As Integer
            Get
                Num_Of_Cones = _numOfCones
            End Get
            Set(ByVal Value As Integer)
                _numOfCones = Value
            End Set
        End Property

        '================================================================
        '   Wt
        '================================================================
        Public Property Wt_Uncorroded() As Double
            Get
                Wt_Uncorroded = _wtUncorroded
            End Get
            Set(ByVal Value As Double)
                ' Stored as given; no check ties the uncorroded weight to the corroded one or
                ' rejects a negative value.
                _wtUncorroded = Value
            End Set
        End Property
        Public Property Wt_Corroded() As Double
            Get
                Wt_Corroded = _wtCorroded
            End Get
            Set(ByVal Value As Double)
                _wtCorroded = Value
            End Set
        End Property

        '================================================================
        '   COG
        '================================================================
        Public Property COG_Uncorroded() As Double
            Get
                COG_Uncorroded = _cogUncorroded
            End Get
            Set(ByVal Value As Double)
                _cogUncorroded = Value
            End Set
        End Property
        Public Property COG_Corroded() As Double
            Get
                COG_Corroded = _cogCorroded
            End Get
            Set(ByVal Value As Double)
                _cogCorroded = Value
            End Set
        End Property

        '================================================================
        '   Diameter Collection
        '================================================================
        Public Property Diameters() As MecaLibrary.Riser_Diameters.clsDiameter_Collection
            Get
                ' Returns whatever the field holds; the setter puts the given collection in its
                ' place and, like the other setters here, accepts Nothing, after which reads
                ' return Nothing.
                Diameters = _diameters
            End Get
            Set(ByVal value As MecaLibrary.Riser_Diameters.clsDiameter_Collection)
                _diameters = value
            End Set
        End Property

        '================================================================
        '   Thickness Collection
        '================================================================
        Public Property Thickness() As MecaLibrary.Riser_Thickness.clsThickness_Collection
            Get
                Thickness = _thickness
            End Get
            Set(ByVal value As MecaLibrary.Riser_Thickness.clsThickness_Collection)
                _thickness = value
            End Set
        End Property

        '================================================================
        '   Corrosion  Collection
        '================================================================
        Public Property Corrosion() As IxmeTo.Riser_Corrosion.clsCorrosion_Collection
            Get
                Corrosion = _corrosion
            End Get
            Set(ByVal value As IxmeTo.Riser_Corrosion.clsCorrosion_Collection)
                _corrosion = value
            End Set
        End Property

        '================================================================
        '   Material Collection
        '================================================================
        Public Property RisMatls() As IxmeTo.Riser_Material.clsRisMatl_Collection
            Get
                RisMatls = _risMatls
            End Get
            Set(ByVal value As IxmeTo.Riser_Material.clsRisMatl_Collection)
                ' Replacing the material collection does not reapply Stack_Ht; the new first entry
                ' keeps its own Elev until the stack height is set again.
                _risMatls = value
            End Set
        End Property

        '================================================================
        '   Stiffening Ring Collection
        '================================================================
        Public Property StiffRings() As MecaLibrary.Stiffening_Rings.clsStiffener_Collection
            Get
                StiffRings = _stiffRings
            End Get
            Set(ByVal Value As MecaLibrary.Stiffening_Rings.clsStiffener_Collection)
                _stiffRings = Value
            End Set
        End Property

        '================================================================
        '   Riser Stiffening Rings
        '================================================================
        Public Property RiserStiffRings() As MecaLibrary.Stiffening_Rings.clsRiserStiffeningRing_Collection
            Get
                Return _riserStiffRings
            End Get
            Set(ByVal value As MecaLibrary.Stiffening_Rings.clsRiserStiffeningRing_Collection)
                _riserStiffRings = value
            End Set
        End Property

        '================================================================
        '   Vertical Stiffener Collection
        '================================================================
        Public Property VerStiffs() As IxmeTo.VerStiff_Module.clsVerStiff_Collection
            Get
                Return _verStiffs
            End Get
            Set(ByVal value As IxmeTo.VerStiff_Module.clsVerStiff_Collection)
                _verStiffs = value
            End Set
        End Property

        '================================================================
        '   Structural Flange Collection
        '================================================================
        Public Property StrucFlanges() As MecaLibrary.StrucFlanges.clsStrucFlange_Collection
            Get
                Return _strucFlanges
            End Get
            Set(ByVal value As MecaLibrary.StrucFlanges.clsStrucFlange_Collection)
                _strucFlanges = value
            End Set
        End Property

        '================================================================
        '   Ladders Collection
        '================================================================
        Public Property Ladders() As IxmeTo.Ladder.clsLadder_Collection
            Get
                Return _ladders
            End Get
            Set(ByVal value As IxmeTo.Ladder.clsLadder_Collection)
                _ladders = value
            End Set
        End Property

        '================================================================
        '   Platforms Collection
        '================================================================
        Public Property Platforms() As IxmeTo.Platform_Module.clsPlatform_Collection
            Get
                ' Plain pass-through; the getter assigns to the property name, which in Visual
                ' Basic sets the value returned.
                Platforms = _platforms
            End Get
            Set(ByVal value As IxmeTo.Platform_Module.clsPlatform_Collection)
                _platforms = value
            End Set
        End Property

        '================================================================
        '   Piping Collection
        '================================================================
        Public Property Piping() As IxmeTo.Piping.clsPiping_Collection
            Get
                Piping = _piping
            End Get
            Set(ByVal value As IxmeTo.Piping.clsPiping_Collection)
                _piping = value
            End Set
        End Property

        '================================================================
        '   Pressures Collection
        '================================================================
        Public Property Pressures() As IxmeTo.Riser_Pressure.clsPressure_Collection
            Get
                ' The pressure collection is swapped wholesale by the setter; no entries are
                ' merged from the old collection.
                Pressures = _pressures
            End Get
            Set(ByVal value As IxmeTo.Riser_Pressure.clsPressure_Collection)
                _pressures = value
            End Set
        End Property

        '================================================================
        '   Refractory Collection
        '================================================================
        Public Property Refractory() As IxmeTo.Refractory_Module.clsRefractory_Collection
            Get
                Refractory = _refractory
            End Get
            Set(ByVal value As IxmeTo.Refractory_Module.clsRefractory_Collection)
                _refractory = value
            End Set
        End Property

        '================================================================
        '   General Attachments Collection
        '================================================================
        Public Property GenAttachUni() As IxmeTo.GenAttachUni.clsGenAttachUni_Collection
            Get
                GenAttachUni = _genAttachUni
            End Get
            Set(ByVal value As IxmeTo.GenAttachUni.clsGenAttachUni_Collection)
                _genAttachUni = value
            End Set
        End Property
        Public Property GenAttachConc() As IxmeTo.GenAttachConc.clsGenAttachConc_Collection
            Get
                GenAttachConc = _genAttachConc
            End Get
            Set(ByVal value As IxmeTo.GenAttachConc.clsGenAttachConc_Collection)
                _genAttachConc = value
            End Set
        End Property

        '================================================================
        '   Jacket Collection
        '================================================================
        Public Property Jackets() As IxmeTo.Jacket.clsJacket_Collection
            Get
                Jackets = _jackets
            End Get
            Set(ByVal value As IxmeTo.Jacket.clsJacket_Collection)
                _jackets = value
            End Set
        End Property
        Public Property Flare() As IxmeTo.Flare.clsFlare
            Get
                Flare = _flare
            End Get
            Set(ByVal value As IxmeTo.Flare.clsFlare)
                _flare = value
            End Set
        End Property

        '================================================================
        Public Property ExtLoads() As IxmeTo.ExtLoad_Module.clsExtLoad_Collection
            Get
                ' External loads collection, replaced as a whole when assigned.
                ExtLoads = _extLoads
            End Get
            Set(ByVal value As IxmeTo.ExtLoad_Module.clsExtLoad_Collection)
                _extLoads = value
            End Set
        End Property

        '================================================================
        '   Baseplate Object
        '================================================================
        Public Property Baseplate() As MecaLibrary.Baseplate_Module.clsBaseplate
            Get
                Return _basePlate
            End Get
            Set(ByVal value As MecaLibrary.Baseplate_Module.clsBaseplate)
                _basePlate = value
            End Set
        End Property

        '================================================================
        '   Elevated Support Collection
        '================================================================
        Public Property RisSupports() As MecaLibrary.Module_Support.clsSupport_Collection
            Get
                RisSupports = _risSupports
            End Get
            Set(ByVal value As MecaLibrary.Module_Support.clsSupport_Collection)
                _risSupports = value
            End Set
        End Property

        '================================================================
        '   Breech Collection
        '================================================================
        Public Property Breech() As IxmeTo.Module_Breech.clsBreech_Collection
            Get
                Breech = _breech
            End Get
            Set(ByVal value As IxmeTo.Module_Breech.clsBreech_Collection)
                _breech = value
            End Set
        End Property

        '================================================================
        '   Nozzles Collection
        '================================================================
        Public Property NozRound() As IxmeTo.Module_Nozzle.clsNozzle_Collection
            Get
                ' Reads and writes _nozzles; because the property name differs from the field
                ' name, search for NozRound when tracing where nozzles are used.
                NozRound = _nozzles
            End Get
            Set(ByVal value As IxmeTo.Module_Nozzle.clsNozzle_Collection)
                _nozzles = value
            End Set
        End Property

        '================================================================
        '   Module_Damping
        '================================================================
        Public Property Damp_Criteria() As IxmeTo.Damp_Criteria_Module.clsDamp_Criteria
            Get
                ' Replacing the damping criteria here changes what TMDCol, Damper, Strakes and
                ' DampPad read and write, since those four keep no state of their own.
                Damp_Criteria = _dampCriteria
            End Get
            Set(ByVal Value As IxmeTo.Damp_Criteria_Module.clsDamp_Criteria)
                _dampCriteria = Value
            End Set
        End Property

        '================================================================
        '   Guy System
        '================================================================
        Public Property Guys() As MecaLibrary.Module_Guys.clsGuySys
            Get
                Return _guys
            End Get
            Set(ByVal value As MecaLibrary.Module_Guys.clsGuySys)
                _guys = value
            End Set
        End Property

        '************************************************************************
        '   Element Collections
        '************************************************************************
        Public Property RisElems() As MecaLibrary.Riser_Elements.clsRisElem_Collection
            Get
                ' Setting this replaces only the RisElems collection; Elems_Drawing and Elems_Wt
                ' keep their own instances.
                RisElems = _risElems
            End Get
            Set(ByVal value As MecaLibrary.Riser_Elements.clsRisElem_Collection)
                _risElems = value
            End Set
        End Property
        Public Property Elems_Drawing() As MecaLibrary.Riser_Elements.clsRisElem_Collection
            Get
                Elems_Drawing = _elemsDrawing
            End Get
            Set(ByVal value As MecaLibrary.Riser_Elements.clsRisElem_Collection)
                _elemsDrawing = value
            End Set
        End Property
        Public Property Elems_Wt() As MecaLibrary.Riser_Elements.clsRisElem_Collection
            Get
                Elems_Wt = _elemsWt
            End Get
            Set(ByVal value As MecaLibrary.Riser_Elements.clsRisElem_Collection)
                _elemsWt = value
            End Set
        End Property

        '============================================================================================
        '   Masses
        '============================================================================================
        Public Property RisMasses() As MecaLibrary.MembJointLoads.clsRisMembJointLoad_Collection
            Get
                Return _risMasses
            End Get
            Set(ByVal value As MecaLibrary.MembJointLoads.clsRisMembJointLoad_Collection)
                _risMasses = value
            End Set
        End Property

        '================================================================
        '   Analysis Settings
        '================================================================
        Public Property Settings() As Classes_Settings.clsSettings_Analysis
            Get
                ' A new riser starts with a fresh clsSettings_Analysis, so Settings is usable
                ' before any assignment.
                Return _settings
            End Get
            Set(ByVal Value As Classes_Settings.clsSettings_Analysis)
                _settings = Value
            End Set
        End Property

        '============================================================================================
        '   Adjust Elevations for Base Ht
        '============================================================================================
        Public ReadOnly Property Elev_Adj() As Double
            Get
                ' Computed by RefElevs.Elev_Adj() on every read with no cached copy, so it follows
                ' any change to RefElevs or its data; there is no setter.
                Return RefElevs.Elev_Adj()
            End Get
        End Property

        '============================================================================================
        '   RefElevs Accessor Properties
        '============================================================================================
        Public Property Encl_Elev() As Double
            Get
                ' Pass-through to RefElevs; the riser stores no Encl_Elev value of its own, so
                ' getting and setting both act on the current RefElevs object.
                Return RefElevs.Encl_Elev
            End Get
            Set(ByVal value As Double)
                RefElevs.Encl_Elev = value
            End Set
        End Property

        '================================================================
        '   Module_Damping
        '================================================================
        Public Property TMDCol() As IxmeTo.Module_Damping.clsTMD_Collection
            Get
                ' Reads the collection from Damp_Criteria on each access; if Damp_Criteria has
                ' been set to Nothing, this access throws a NullReferenceException.
                TMDCol = Damp_Criteria.TMDCol
            End Get
            Set(ByVal Value As IxmeTo.Module_Damping.clsTMD_Collection)
                ' The value is written into the current Damp_Criteria object, so replacing
                ' Damp_Criteria later discards it.
                Damp_Criteria.TMDCol = Value
            End Set
        End Property
        Public Property Damper() As IxmeTo.Module_Damping.clsTLD
            Get
                ' Damper maps to the TLD member of Damp_Criteria, not to a field of its own.
                Damper = Damp_Criteria.TLD
            End Get
            Set(ByVal Value As IxmeTo.Module_Damping.clsTLD)
                Damp_Criteria.TLD = Value
            End Set
        End Property
        Public Property Strakes() As IxmeTo.Module_Strake.clsStrake_Collection
            Get
                ' Strakes are held by Damp_Criteria, not by the riser, and follow it when it is
                ' replaced.
                Strakes = Damp_Criteria.Strakes
            End Get
            Set(ByVal Value As IxmeTo.Module_Strake.clsStrake_Collection)
                Damp_Criteria.Strakes = Value
            End Set
        End Property
        Public Property DampPad() As IxmeTo.Module_Damping.clsDampPad
            Get
                ' DampPad follows the same delegation as the three properties above, with the same
                ' need for Damp_Criteria to be set.
                DampPad = Damp_Criteria.DampPad
            End Get
            Set(ByVal Value As IxmeTo.Module_Damping.clsDampPad)
                Damp_Criteria.DampPad = Value
            End Set
        End Property

        '================================================================
        '   Eyeshot Change Collection
        '================================================================
        Public Property chg_MainViewport() As MecaLibrary.Module_Eyeshot.clsEntityChange_Collection
            Get
                ' Returns whatever collection the field holds; setting it replaces the whole
                ' change collection for the main viewport.
                chg_MainViewport = _chgMainViewportCol
            End Get
            Set(ByVal value As MecaLibrary.Module_Eyeshot.clsEntityChange_Collection)
                _chgMainViewportCol = value
            End Set
        End Property

        '================================================================
        '   Background Color
        '================================================================
        Public Property BackGroundColor() As IxmeTo.clsBackGroundColor
            Get
                ' Background color settings object, created with the riser and replaced as a whole
                ' by the setter.
                Return _backGroundColor
            End Get
            Set(ByVal value As IxmeTo.clsBackGroundColor)
                _backGroundColor = value
            End Set
        End Property

        '================================================================
        '   Lift
        '================================================================
        Public Property Lift() As IxmeTo.Module_Lift.clsLift
            Get
                ' Returns Nothing until assigned, since _lift is not created at declaration.
                Return _lift
            End Get
            Set(ByVal value As IxmeTo.Module_Lift.clsLift)
                _lift = value
            End Set
        End Property

        '--------------------------------------------------------------------------------------
        '   Breech openings
        '--------------------------------------------------------------------------------------
        Public Property Breech1_col() As IxmeTo.Module_Breech.clsBreech1_Collection
            Get
                ' Kept apart from Breech: the two properties hold different collection types, and
                ' setting one leaves the other unchanged.
                Return _breech1Col
            End Get
            Set(ByVal value As IxmeTo.Module_Breech.clsBreech1_Collection)
                _breech1Col = value
            End Set
        End Property

    End Class

End Module
End Namespace
