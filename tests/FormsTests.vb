''' <summary>
''' Every form of both parts is built (its designer and resources run) under Mono.
''' </summary>
Public Class FormsTests

    ''' <summary>
    ''' Creates and at once disposes each concrete form type in the assembly that has a public
    ''' parameterless constructor, returning "Name: message" for each that throws; count receives
    ''' how many were tried.
    ''' </summary>
    Private Shared Function FormsThatFailToBuild(ByVal asm As System.Reflection.Assembly, ByRef count As Integer) As List(Of String)
        Dim failures As New List(Of String)
        Dim forms = asm.GetTypes().Where(Function(t) GetType(Form).IsAssignableFrom(t) AndAlso Not t.IsAbstract AndAlso t.GetConstructor(Type.EmptyTypes) IsNot Nothing).ToList()
        count = forms.Count
        For Each t As Type In forms
            Try
                Using f As Form = CType(Activator.CreateInstance(t), Form)
                End Using
            Catch ex As Exception
                ' Activator wraps a constructor's exception in a TargetInvocationException, so the
                ' inner message is reported when there is one.
                failures.Add(t.Name & ": " & If(ex.InnerException, ex).Message)
            End Try
        Next
        Return failures
    End Function

    <Fact>
    Public Sub EveryIxmeToFormConstructs()
        Dim count As Integer
        Dim failures = FormsThatFailToBuild(GetType(IxmeTo.frmAbout).Assembly, count)
        ' The minimum count keeps an empty failure list from passing when the scan finds few
        ' forms.
        Assert.True(count >= 70, "only " & count & " forms found")
        Assert.Empty(failures)
    End Sub

    <Fact>
    Public Sub EveryAppFormConstructs()
        Dim count As Integer
        Dim failures = FormsThatFailToBuild(GetType(BribeLor.SecuritySoftware).Assembly, count)
        Assert.True(count >= 20, "only " & count & " forms found")
        Assert.Empty(failures)
    End Sub
End Class
