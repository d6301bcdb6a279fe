' Holds a title and a description and turns them into a two-entry user input collection, tagged
' TITLE and DESCRIPTION, that is also kept on the UserInput property.
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaUnits

Friend Module EmptyGridCodes
    Public Class clsEmptyGridCodes
        Public Property UserInput As clsUserInputCollection
        Public Property CodeShortDesc As String
        Public Property CodeDesc As String

        ''' <summary>
        ''' CodeShortDesc and CodeDesc must be set before this call, because their current values
        ''' are copied into the new entries.
        ''' </summary>
        Public Function UserInput_Setup() As clsUserInputCollection
            UserInput_Setup = New clsUserInputCollection
            Try
                With UserInput_Setup
                    .Add("", CodeShortDesc, "", "ENGLISH", Unit_None3, "TITLE")
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "DESCRIPTION")
                End With
                Me.UserInput = UserInput_Setup
            Catch ex As Exception

                Throw ex

            End Try
        End Function

        Friend Function Clone() As clsEmptyGridCodes
            Dim objNew As New clsEmptyGridCodes
            With objNew
                .CodeDesc = Me.CodeDesc
                .CodeShortDesc = Me.CodeShortDesc
                ' Clone assigns the existing UserInput directly rather than building a new one
                ' through UserInput_Setup.
                .UserInput = Me.UserInput
            End With
            Return objNew
        End Function

    End Class
End Module
