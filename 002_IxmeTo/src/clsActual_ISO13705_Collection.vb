' Keeps an ordered list of actual-stress results, one per riser element in element order. The
' stress routines append results with Add, seed a worst-case list with CreateBlanks and replace
' its slots with SetItem. List_fa and List_fb then read stresses out in that same order, so a
' result's position in the list is what ties it back to its element. Result reduces the whole list
' to a single pass or fail.
Partial Public Module Code_ISO13705
    Public Class clsActual_ISO13705_Collection
        Inherits CollectionBase

        Default Public ReadOnly Property Item(ByVal Index As Integer) As clsActual_ISO13705
            Get
                ' Only the upper bound is checked: an empty list or an index past the end returns
                ' Nothing instead of throwing, while a negative index is still passed on to List.
                If List.Count > 0 And Index <= List.Count - 1 Then
                    Return DirectCast(List(Index), clsActual_ISO13705)
                Else
                    Return Nothing
                End If
            End Get
        End Property
        Public Sub Add(ByVal ElBot As Double,
                       ByVal Shear As Double,
                       ByVal Moment As Double,
                       ByVal Vertical As Double,
                       ByVal fa As Double,
                       ByVal fb As Double,
                       ByVal Case1 As Double,
                       ByVal Case2 As Double,
                       ByVal LoadIndex As Integer,
                       ByVal LoadNum As Integer)

            Dim ActuaCode As New clsActual_ISO13705

            With ActuaCode
                .SetAll(ElBot, Shear, Moment, Vertical, fa, fb, Case1, Case2, LoadIndex, LoadNum)
            End With

            List.Add(ActuaCode)

        End Sub
        Public Sub Add(ByVal ActualStress As clsActual_ISO13705)
            List.Add(ActualStress)
        End Sub
        ''' <summary>
        ''' Stops at the first entry whose own Result is FAIL; an empty collection yields PASS.
        ''' </summary>
        Public Function Result() As String
            Try
                For Each Actual As clsActual_ISO13705 In List
                    If Actual.Result = "FAIL" Then Return "FAIL"
                Next
                Return "PASS"

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        Public Sub CreateBlanks(ByVal NumEntries As Integer)

            ' The list is cleared first so that its count equals NumEntries exactly. Each blank
            ' has every ratio at zero, so the first later result with a positive ratio replaces it
            ' during worst-case tracking. A zero or negative NumEntries leaves the list empty.
            List.Clear()

            Try
                For x = 0 To NumEntries - 1
                    Dim ActBlank As New clsActual_ISO13705
                    List.Add(ActBlank)
                Next

            Catch ex As Exception
                Throw ex
            End Try

        End Sub
        Public Sub SetItem(ByVal ActStress As clsActual_ISO13705, ByVal Index As Integer)
            ' Replaces an existing slot, so the index must already exist; CreateBlanks provides
            ' those slots for the worst-case list.
            List.Item(Index) = ActStress
        End Sub
        Public Function List_fa() As ArrayList

            ' Returns boxed Double values in list order, so the pressure check can pair them with
            ' elements by position; List_fb does the same for bending.
            Dim rVal As New ArrayList

            Try
                For x = 0 To List.Count - 1
                    Dim ActStress As clsActual_ISO13705 = List.Item(x)
                    rVal.Add(ActStress.fa)
                Next

                Return rVal

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        Public Function List_fb() As ArrayList

            Dim rVal As New ArrayList

            Try
                For x = 0 To List.Count - 1
                    Dim ActStress As clsActual_ISO13705 = List.Item(x)
                    rVal.Add(ActStress.fb)
                Next

                Return rVal

            Catch ex As Exception
                Throw ex
            End Try

        End Function

    End Class

End Module
