Namespace MecaLibrary
    ''' <summary>
    ''' The program's version: set once at start-up (SetVer) and read for titles, logs and files.
    ''' </summary>
    Public Module Meca_Version

        Public Ver As New clsVersion

        Public Class clsVersion
            Private _Major As Integer
            Private _Minor As Integer
            Private _Revision As Integer
            Private _Build As Integer
            Private _VerDate As Date

            ''' <summary>The version number found in the file being read.</summary>
            Public ReadVer As Integer

            ''' <summary>
            ''' Sets the version from its four digits and its release date, e.g. 5, 4, 8, 6 gives
            ''' version number 5486 and version text 5.4.8.6.
            ''' </summary>
            Public Sub SetVer(ByVal Major As Integer, ByVal Minor As Integer, ByVal Revision As Integer, ByVal Build As Integer, ByVal VerDate As Date)
                _Major = Major
                _Minor = Minor
                _Revision = Revision
                _Build = Build
                _VerDate = VerDate
                ReadVer = VerNum()
            End Sub

            ''' <summary>The version as one number, e.g. 5486.</summary>
            Public Function VerNum() As Integer
                Return _Major * 1000 + _Minor * 100 + _Revision * 10 + _Build
            End Function

            ''' <summary>The version number as text, e.g. "5486".</summary>
            Public ReadOnly Property VerNum_String As String
                Get
                    Return VerNum().ToString
                End Get
            End Property

            ''' <summary>The version as dotted text, e.g. "5.4.8.6".</summary>
            Public Function VerString() As String
                Return _Major & "." & _Minor & "." & _Revision & "." & _Build
            End Function

            ''' <summary>The release date given to SetVer.</summary>
            Public ReadOnly Property VerDate As Date
                Get
                    Return _VerDate
                End Get
            End Property

            ''' <summary>
            ''' The title of a window: the program name and the version, marked as the demo when the
            ''' program runs in its limited mode.
            ''' </summary>
            Public Function SoftwareTitle(ByVal Title As String, ByVal IsLimited As Boolean) As String
                Dim S As String = Title & " " & VerString()
                If IsLimited Then S &= " (Demo)"
                Return S
            End Function
        End Class

    End Module
End Namespace
