''' <summary>
''' Every form of the editors' part is built (its designer and resources run) under Mono.
''' </summary>
Public Class FormsTests

    <Fact>
    Public Sub EveryIxmeToFormConstructs()
        Dim failures As New List(Of String)
        Dim forms = GetType(IxmeTo.frmAbout).Assembly.GetTypes().Where(Function(t) GetType(Form).IsAssignableFrom(t) AndAlso Not t.IsAbstract AndAlso t.GetConstructor(Type.EmptyTypes) IsNot Nothing).ToList()
        For Each t As Type In forms
            Try
                Using f As Form = CType(Activator.CreateInstance(t), Form)
                End Using
            Catch ex As Exception
                failures.Add(t.Name & ": " & If(ex.InnerException, ex).Message)
            End Try
        Next
        Assert.True(forms.Count >= 70, "only " & forms.Count & " forms found")
        Assert.Empty(failures)
    End Sub
End Class
