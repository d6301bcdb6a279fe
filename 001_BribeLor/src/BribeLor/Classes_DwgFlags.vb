' Holds one on/off switch for each of a fixed set of named categories, and every switch starts on.
' Each switch is a plain Boolean property except All. The All setter turns every other switch on
' when given True, but leaves them untouched when given False. The constructor, SetAll, AllFalse
' and AllTrue all write through these setters, so the All cascade decides how they combine.
' Writing All = True before the individual values lets those values win, while writing it after
' them would overwrite them.
Namespace BribeLor
Public Module Classes_DwgFlags
    ''' <summary>
    ''' Twenty-nine flags, each kept in its own m_ field and exposed through a property of the same
    ''' name.
    ''' </summary>
    Public Class clsDwgFlags
#Region " Class Member Declarations "
        ''' <summary>
        ''' Records only the last value written to All and is never recomputed from the other flags,
        ''' so clearing one flag afterwards still leaves All reading True.
        ''' </summary>
        Private m_All As Boolean
        Private m_Stack As Boolean
        Private m_Ladder As Boolean
        Private m_Platform As Boolean
        Private m_StiffRIng As Boolean
        Private m_Jacket As Boolean
        Private m_Flare As Boolean
        Private m_GuyWire As Boolean
        Private m_GuyLug As Boolean
        Private m_Dimension As Boolean
        Private m_Elevations As Boolean
        Private m_Material As Boolean
        Private m_Thickness As Boolean
        Private m_Baseplate As Boolean
        Private m_Damper As Boolean
        Private m_Supports As Boolean
        Private m_StrucFlg As Boolean
        Private m_Breech As Boolean
        Private m_Nozzle As Boolean
        Private m_ExtLoad As Boolean
        Private m_Refractory As Boolean
        Private m_RefElevs As Boolean
        Private m_VerStiff As Boolean
        Private m_DesignCodes As Boolean
        Private m_Pressure As Boolean
        Private m_Concentrated_Load As Boolean
        Private m_Uniform_Load As Boolean
        Private m_Extract As Boolean
        Private m_ShapeFactors As Boolean
#End Region

#Region " Class Member Procedures "
        ''' <summary>
        ''' Every flag ends True. The All = True assignment and the closing AllTrue call each switch
        ''' on every flag, including those not named here, such as Material, Concentrated_Load,
        ''' Extract and ShapeFactors.
        ''' </summary>
        Public Sub New()

            Me.Uniform_Load = True
            Me.Pressure = True
            Me.Damper = True
            Me.All = True
            Me.Stack = True
            Me.Ladder = True
            Me.Platform = True
            Me.StiffRIng = True
            Me.Jacket = True
            Me.Flare = True
            Me.GuyWire = True
            Me.GuyLug = True
            Me.Dimension = True
            Me.Elevations = True
            Me.Thickness = True
            Me.Baseplate = True
            Me.Damper = True
            Me.Supports = True
            Me.StrucFlg = True
            Me.Breech = True
            Me.Nozzle = True
            Me.ExtLoad = True
            Me.Refractory = True
            Me.RefElevs = True
            Me.VerStiff = True
            Me.DesignCodes = True

            ' Repeats the All cascade as the last step, so the new object is fully on whatever the
            ' lines above assigned.
            Me.AllTrue()

        End Sub
#End Region

#Region " Class Property Declarations "
        ''' <summary>
        ''' Master switch. Setting it True stores True and then runs every other setter with True.
        ''' Setting it False only stores False, so turning the rest off takes AllFalse or individual
        ''' writes.
        ''' </summary>
        Public Property All() As Boolean
            Get
                Return m_All
            End Get
            Set(ByVal Value As Boolean)
                m_All = Value
                ' Only the True case cascades. For example, All = False on an object with Stack =
                ' True keeps Stack True.
                If Value = True Then
                    Me.Stack = True
                    Me.Ladder = True
                    Me.Platform = True
                    Me.StiffRIng = True
                    Me.Jacket = True
                    Me.Flare = True
                    Me.GuyWire = True
                    Me.GuyLug = True
                    Me.Dimension = True
                    Me.Elevations = True
                    Me.Material = True
                    Me.Thickness = True
                    Me.Baseplate = True
                    Me.Damper = True
                    Me.Supports = True
                    Me.StrucFlg = True
                    Me.Breech = True
                    Me.Nozzle = True
                    Me.ExtLoad = True
                    Me.Refractory = True
                    Me.RefElevs = True
                    Me.VerStiff = True
                    Me.DesignCodes = True
                    Me.Pressure = True 'With Velocity
                    Me.Concentrated_Load = True
                    Me.Uniform_Load = True
                    Me.Extract = True
                    Me.ShapeFactors = True
                End If
            End Set
        End Property
        ''' <summary>
        ''' Plain stored flag with no side effects, and the same holds for every property from here
        ''' through ShapeFactors.
        ''' </summary>
        Public Property Stack() As Boolean
            Get
                Return m_Stack
            End Get
            Set(ByVal Value As Boolean)
                m_Stack = Value
            End Set
        End Property
        Public Property Ladder() As Boolean
            Get
                Return m_Ladder
            End Get
            Set(ByVal Value As Boolean)
                m_Ladder = Value
            End Set
        End Property
        Public Property Platform() As Boolean
            Get
                Return m_Platform
            End Get
            Set(ByVal Value As Boolean)
                m_Platform = Value
            End Set
        End Property
        ''' <summary>
        ''' Spelled with a capital I, but callers written as StiffRing still bind to it because VB
        ''' names are case-insensitive.
        ''' </summary>
        Public Property StiffRIng() As Boolean
            Get
                Return m_StiffRIng
            End Get
            Set(ByVal Value As Boolean)
                m_StiffRIng = Value
            End Set
        End Property
        Public Property Jacket() As Boolean
            Get
                Return m_Jacket
            End Get
            Set(ByVal Value As Boolean)
                m_Jacket = Value
            End Set
        End Property
        Public Property Flare() As Boolean
            Get
                Return m_Flare
            End Get
            Set(ByVal Value As Boolean)
                m_Flare = Value
            End Set
        End Property
        Public Property GuyWire() As Boolean
            Get
                Return m_GuyWire
            End Get
            Set(ByVal Value As Boolean)
                m_GuyWire = Value
            End Set
        End Property
        Public Property GuyLug() As Boolean
            Get
                Return m_GuyLug
            End Get
            Set(ByVal Value As Boolean)
                m_GuyLug = Value
            End Set
        End Property
        Public Property Dimension() As Boolean
            Get
                Return m_Dimension
            End Get
            Set(ByVal Value As Boolean)
                m_Dimension = Value
            End Set
        End Property
        Public Property Elevations() As Boolean
            Get
                Return m_Elevations
            End Get
            Set(ByVal Value As Boolean)
                m_Elevations = Value
            End Set
        End Property
        ''' <summary>
        ''' Never assigned directly in the constructor, so it starts True only through the All
        ''' cascade and AllTrue.
        ''' </summary>
        Public Property Material() As Boolean
            Get
                Return m_Material
            End Get
            Set(ByVal Value As Boolean)
                m_Material = Value
            End Set
        End Property
        Public Property Thickness() As Boolean
            Get
                Return m_Thickness
            End Get
            Set(ByVal Value As Boolean)
                m_Thickness = Value
            End Set
        End Property
        Public Property Baseplate() As Boolean
            Get
                Return m_Baseplate
            End Get
            Set(ByVal Value As Boolean)
                m_Baseplate = Value
            End Set
        End Property
        Public Property Damper() As Boolean
            Get
                Return m_Damper
            End Get
            Set(ByVal Value As Boolean)
                m_Damper = Value
            End Set
        End Property
        Public Property Supports() As Boolean
            Get
                Return m_Supports
            End Get
            Set(ByVal Value As Boolean)
                m_Supports = Value
            End Set
        End Property
        Public Property StrucFlg() As Boolean
            Get
                Return m_StrucFlg
            End Get
            Set(ByVal Value As Boolean)
                m_StrucFlg = Value
            End Set
        End Property
        Public Property Breech() As Boolean
            Get
                Return m_Breech
            End Get
            Set(ByVal Value As Boolean)
                m_Breech = Value
            End Set
        End Property
        Public Property Nozzle() As Boolean
            Get
                Return m_Nozzle
            End Get
            Set(ByVal Value As Boolean)
                m_Nozzle = Value
            End Set
        End Property
        Public Property ExtLoad() As Boolean
            Get
                Return m_ExtLoad
            End Get
            Set(ByVal Value As Boolean)
                m_ExtLoad = Value
            End Set
        End Property
        Public Property Refractory() As Boolean
            Get
                Return m_Refractory
            End Get
            Set(ByVal Value As Boolean)
                m_Refractory = Value
            End Set
        End Property
        Public Property RefElevs() As Boolean
            Get
                Return m_RefElevs
            End Get
            Set(ByVal Value As Boolean)
                m_RefElevs = Value
            End Set
        End Property
        Public Property VerStiff() As Boolean
            Get
                Return m_VerStiff
            End Get
            Set(ByVal Value As Boolean)
                m_VerStiff = Value
            End Set
        End Property
        Public Property DesignCodes() As Boolean
            Get
                Return m_DesignCodes
            End Get
            Set(ByVal Value As Boolean)
                m_DesignCodes = Value
            End Set
        End Property
        Public Property Pressure() As Boolean
            Get
                Return m_Pressure
            End Get
            Set(ByVal Value As Boolean)
                m_Pressure = Value
            End Set
        End Property
        Public Property Concentrated_Load() As Boolean
            Get
                Return m_Concentrated_Load
            End Get
            Set(ByVal Value As Boolean)
                m_Concentrated_Load = Value
            End Set
        End Property
        Public Property Uniform_Load() As Boolean
            Get
                Return m_Uniform_Load
            End Get
            Set(ByVal Value As Boolean)
                m_Uniform_Load = Value
            End Set
        End Property
        Public Property Extract() As Boolean
            Get
                Return m_Extract
            End Get
            Set(ByVal Value As Boolean)
                m_Extract = Value
            End Set
        End Property
        ''' <summary>
        ''' Last flag in the cascade and in SetAll's parameter list. A new flag needs a field, a
        ''' property, a line in All's True branch, a SetAll parameter and an AllFalse line to stay
        ''' in step with the others.
        ''' </summary>
        Public Property ShapeFactors() As Boolean
            Get
                Return m_ShapeFactors
            End Get
            Set(ByVal Value As Boolean)
                m_ShapeFactors = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Arguments are positional in field order, with _Thk feeding Thickness. All is written
        ''' first and then each flag from its own argument, so the individual arguments decide the
        ''' final state. For example, SetAll(True, False, ...) leaves All True but Stack False,
        ''' because the Stack write comes after the cascade.
        ''' </summary>
        Public Sub SetAll(ByVal _All As Boolean, ByVal _Stack As Boolean, ByVal _Ladder As Boolean, ByVal _Platform As Boolean, ByVal _StiffRIng As Boolean, ByVal _Jacket As Boolean, ByVal _Flare As Boolean, ByVal _GuyWIre As Boolean, ByVal _GuyLug As Boolean, ByVal _Dimension As Boolean, ByVal _Elevations As Boolean, ByVal _Material As Boolean, ByVal _Thk As Boolean, ByVal _Baseplate As Boolean, ByVal _Damper As Boolean, ByVal _Supports As Boolean, ByVal _StrucFlg As Boolean, ByVal _Breech As Boolean, ByVal _Nozzle As Boolean, ByVal _ExtLoad As Boolean, ByVal _Refractory As Boolean, ByVal _RefElevs As Boolean, ByVal _VerStiff As Boolean, ByVal _DesignCodes As Boolean, ByVal _Pressure As Boolean, ByVal _Concentrated_Load As Boolean, ByVal _Uniform_Load As Boolean, ByVal _Extract As Boolean, ByVal _ShapeFactors As Boolean)
            ' Must stay first: moved later, a True value here would overwrite the individual
            ' arguments already written.
            Me.All() = _All
            Me.Stack = _Stack
            Me.Ladder = _Ladder
            Me.Platform = _Platform
            Me.StiffRIng = _StiffRIng
            Me.Jacket = _Jacket
            Me.Flare = _Flare
            Me.GuyWire = _GuyWIre
            Me.GuyLug = _GuyLug
            Me.Dimension = _Dimension
            Me.Elevations = _Elevations
            Me.Material = _Material
            Me.Thickness = _Thk
            Me.Baseplate = _Baseplate
            Me.Damper = _Damper
            Me.Supports = _Supports
            Me.StrucFlg = _StrucFlg
            Me.Breech = _Breech
            Me.Nozzle = _Nozzle
            Me.ExtLoad = _ExtLoad
            Me.Refractory = _Refractory
            Me.RefElevs = _RefElevs
            Me.VerStiff = _VerStiff
            Me.DesignCodes = _DesignCodes
            Me.Pressure = _Pressure
            Me.Concentrated_Load = _Concentrated_Load
            Me.Uniform_Load = _Uniform_Load
            Me.Extract = _Extract
            Me.ShapeFactors = _ShapeFactors
        End Sub
        ''' <summary>
        ''' Clears each individual flag and then All. The outcome doesn't depend on that order,
        ''' since All = False does not cascade.
        ''' </summary>
        Public Sub AllFalse()
            Me.Stack = False
            Me.Ladder = False
            Me.Platform = False
            Me.StiffRIng = False
            Me.Jacket = False
            Me.Flare = False
            Me.GuyWire = False
            Me.GuyLug = False
            Me.Dimension = False
            Me.Elevations = False
            Me.Material = False
            Me.Thickness = False
            Me.Baseplate = False
            Me.Damper = False
            Me.Supports = False
            Me.StrucFlg = False
            Me.Breech = False
            Me.Nozzle = False
            Me.ExtLoad = False
            Me.Refractory = False
            Me.RefElevs = False
            Me.VerStiff = False
            Me.DesignCodes = False
            Me.Pressure = False
            Me.Concentrated_Load = False
            Me.Uniform_Load = False
            Me.Extract = False
            Me.ShapeFactors = False
            ' Cleared too, so All no longer reads True once every other flag is off.
            Me.All = False
        End Sub
        ''' <summary>
        ''' Relies entirely on the All setter's True cascade to turn every flag on.
        ''' </summary>
        Public Sub AllTrue()
            Me.All = True
        End Sub
    End Class

End Module
End Namespace
