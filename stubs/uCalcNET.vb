' Stand-in for uCalcNET, a commercial expression parser. Its only caller is an error handler that
' nothing calls (002 frmBaseplate.5.vb MyErrorHandler); there is no parser engine behind a handle
' here, so an instance reports that no error is pending.
Namespace uCalcNET

    Public Enum ErrorNumberEnum
        NoError = 0
    End Enum

    ''' <summary>Wraps the handle of a parser instance and reads its last error.</summary>
    Public Class uCalc

        Private _handle As IntPtr

        Public Sub New(ByVal handle As IntPtr)
            _handle = handle
        End Sub

        Public Function ErrorNumber() As ErrorNumberEnum
            Return ErrorNumberEnum.NoError
        End Function

        Public Function ErrorExpression() As String
            Return String.Empty
        End Function

        Public Function ErrorMessage() As String
            Return String.Empty
        End Function

        Public Function ErrorSymbol() As String
            Return String.Empty
        End Function

        Public Function ErrorLocation() As Integer
            Return 0
        End Function

    End Class

End Namespace
