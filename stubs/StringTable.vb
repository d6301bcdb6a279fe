' Stand-in for the program's hidden string table (Resources2.StringTable), whose data is not in the
' repository. It holds no text and decodes nothing: every number gives String.Empty.
Namespace Resources2
    Public NotInheritable Class StringTable
        Public Shared Function GetString(ByVal id As Integer) As String
            Return String.Empty
        End Function
    End Class
End Namespace
