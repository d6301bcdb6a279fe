Namespace MecaLibrary
    ''' <summary>
    ''' Wind areas of a riser element, each given as a projected width per unit height (ft of
    ''' width per ft of element), shape factors included.
    ''' </summary>
    Public Module Module_WindAreas

        Public Class clsWindArea
            Private _Riser As Double
            Private _Ladder As Double
            Private _Platform As Double
            Private _Piping As Double
            Private _Attach As Double
            Private _Cf_Riser As Double = 1
            Private _Cf_LandP As Double = 1

            ''' <summary>Shell width times its shape factor.</summary>
            Public Property Riser() As Double
                Get
                    Return _Riser
                End Get
                Set(ByVal value As Double)
                    _Riser = value
                End Set
            End Property
            Public Property Ladder() As Double
                Get
                    Return _Ladder
                End Get
                Set(ByVal value As Double)
                    _Ladder = value
                End Set
            End Property
            Public Property Platform() As Double
                Get
                    Return _Platform
                End Get
                Set(ByVal value As Double)
                    _Platform = value
                End Set
            End Property
            Public Property Piping() As Double
                Get
                    Return _Piping
                End Get
                Set(ByVal value As Double)
                    _Piping = value
                End Set
            End Property
            Public Property Attach() As Double
                Get
                    Return _Attach
                End Get
                Set(ByVal value As Double)
                    _Attach = value
                End Set
            End Property
            ''' <summary>Shape factor of the shell.</summary>
            Public Property Cf_Riser() As Double
                Get
                    Return _Cf_Riser
                End Get
                Set(ByVal value As Double)
                    _Cf_Riser = value
                End Set
            End Property
            ''' <summary>Shape factor of ladders and platforms.</summary>
            Public Property Cf_LandP() As Double
                Get
                    Return _Cf_LandP
                End Get
                Set(ByVal value As Double)
                    _Cf_LandP = value
                End Set
            End Property

            ''' <summary>
            ''' Sum of all the areas of the element, per unit height.
            ''' </summary>
            Public Function Total() As Double
                Return Riser + Ladder + Platform + Piping + Attach
            End Function

            Public Function Clone() As clsWindArea
                Return DirectCast(Me.MemberwiseClone, clsWindArea)
            End Function
        End Class

        Public Class clsWindArea_Collection
            Inherits CollectionBase

            Public Sub Add(ByVal Inst As clsWindArea)
                List.Add(Inst)
            End Sub

            Default Public ReadOnly Property Item(ByVal index As Integer) As clsWindArea
                Get
                    Return CType(List.Item(index), clsWindArea)
                End Get
            End Property
        End Class

    End Module
End Namespace
