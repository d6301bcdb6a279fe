' Ordered list of per-element allowables, read by the same element position that the actual-stress
' routines use.
Partial Public Module Code_ISO13705
    Public Class clsAllow_ISO13705_Collection
        Inherits CollectionBase


        Default Public ReadOnly Property Item(ByVal Index As Integer) As clsAllow_ISO13705
            Get
                ' An index past the end returns Nothing rather than throwing.
                If List.Count > 0 And Index <= List.Count - 1 Then
                    Return DirectCast(List(Index), clsAllow_ISO13705)
                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public Sub Add_ASD(ByVal EqnH1 As Double, ByVal EqnH2 As Double)

            Dim Allow As New clsAllow_ISO13705
            With Allow
                .Set_ASD(EqnH1, EqnH2)
            End With
            List.Add(Allow)

        End Sub
        Public Sub Add(ByVal Allowable As clsAllow_ISO13705)
            List.Add(Allowable)
        End Sub
        ''' <summary>
        ''' Builds a new collection from each entry's own Clone, so every copied entry carries EqnH1
        ''' and EqnH2 only; an empty collection gives an empty copy.
        ''' </summary>
        Friend Function Clone() As clsAllow_ISO13705_Collection
            Dim rVal As New clsAllow_ISO13705_Collection
            Dim ActCode_Hold As New clsAllow_ISO13705
            If List.Count > 0 Then
                For x = 0 To List.Count - 1
                    ActCode_Hold = List.Item(x)
                    rVal.Add(ActCode_Hold.Clone)
                Next
            End If
            Return rVal
        End Function

    End Class
End Module
