''' <summary>
''' Drives the program's modal forms in tests: while an action runs, each modal form that opens is
''' handed, in order, to the next answer (which may fill fields, click buttons or close it); a form
''' with no answer left is closed.
''' </summary>
Public Module FormDriver

    Public Sub Answer(ByVal act As Action, ByVal ParamArray answers() As Action(Of Form))
        Dim queue As New Queue(Of Action(Of Form))(answers)
        Dim seen As New HashSet(Of Form)
        Dim failure As Exception = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick,
            Sub()
                For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                    If f.Visible AndAlso f.Modal AndAlso Not seen.Contains(f) Then
                        seen.Add(f)
                        Try
                            If queue.Count > 0 Then queue.Dequeue()(f) Else f.Close()
                        Catch ex As Exception
                            failure = ex
                            f.Close()
                        End Try
                    End If
                Next
            End Sub
        t.Start()
        Try
            act()
        Finally
            t.Stop()
            t.Dispose()
        End Try
        If failure IsNot Nothing Then Throw New Exception("A dialog answer failed", failure)
    End Sub

    ''' <summary>The control of the given name on the form, searched through all its children.</summary>
    Public Function Find(Of T As Control)(ByVal parent As Control, ByVal name As String) As T
        Dim found() As Control = parent.Controls.Find(name, True)
        If found.Length = 0 Then Throw New ArgumentException("No control " & name & " on " & parent.Name)
        Return CType(found(0), T)
    End Function
End Module
