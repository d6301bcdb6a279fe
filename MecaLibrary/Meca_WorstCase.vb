' Keeps worst-case results from a run in an untyped list, so callers store any object and cast it
' back themselves when they read it.
Namespace MecaLibrary

    ''' <summary>Worst cases kept from a run.</summary>
    Public Module Meca_WorstCase

        Public Class clsWorstCase_Collection
            Inherits CollectionBase

            Default Public Property Item(ByVal index As Integer) As Object
                Get
                    Return List.Item(index)
                End Get
                Set(ByVal value As Object)
                    List.Item(index) = value
                End Set
            End Property

            Public Sub Add(ByVal WorstCase As Object)
                List.Add(WorstCase)
            End Sub
        End Class

    End Module

End Namespace
