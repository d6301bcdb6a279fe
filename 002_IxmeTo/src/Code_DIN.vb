' Holds the DIN 4133 fatigue inputs, a detail category and a life in years, and moves them between
' a grid form, a data file and copies of the object. UserInput_Setup builds the input rows and
' stores them in UserInput. The form read and write methods then look up rows by key in that
' stored collection, so setup is called before them. FileIO uses one call list for both loading
' and saving, so both directions share the same keys and order.
Imports System.IO
Imports System.Windows.Forms
Imports MecaLibrary

Public Module Code_DIN

#Region " DIN 4133 "
    Public Class clsFatigue_DIN4133
        Public Property CodeName As String
        Public Property CodeDesc As String
        Public Property Category As Integer
        Public Property Help As String = "Category Help"
        Public Property Life As Double

        Public Property UserInput As New MecaLibrary.MecaInput.clsUserInputCollection

        Public Sub SetAll(_Category As Integer, _Life As Double)
            Category = _Category
            Life = _Life
        End Sub

        ''' <summary>
        ''' Builds a title row, an integer category row, a help button row and a life row, in that
        ''' order.
        ''' </summary>
        Public Function UserInput_Setup(ByVal Units As String) As MecaLibrary.MecaInput.clsUserInputCollection
            UserInput_Setup = New MecaLibrary.MecaInput.clsUserInputCollection

            Try
                With UserInput_Setup
                    ' The title row shows CodeDesc, so CodeDesc is set before this call.
                    .Add("", CodeDesc, "", "ENGLISH", MecaUnits.Unit_None3, "TITLE", CodeDesc)
                    .Add("Category", "Construction Detail Category", Category, "ENGLISH", MecaUnits.Unit_None0, "INTEGER", "Construction Detail Category: Integer Value")
                    .Add("Category_Help", "More Information on Categories.", Help, Units, MecaUnits.Unit_None0, "BUTTON", "Category Help", , CodeName & "Category Help")
                    .Add("Life", "Fatigue Life of Stack in Years", Life, Units, MecaUnits.Unit_Years, "DOUBLE")
                End With

                ' Later form reads and writes rely on the collection kept here.
                UserInput = UserInput_Setup
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Sub UserInput_GetFromForm(dgv As DataGridView, ByVal Units As String)
            Try
                Category = UserInput.GetValFromDGV("Category", Units, dgv)
                Life = UserInput.GetValFromDGV("Life", Units, dgv)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Public Sub UserInput_SetValToForm(ByRef dgv As DataGridView, ByVal Units As String)
            Try
                UserInput.SetValToDGV("Category", Category, Units, dgv)
                UserInput.SetValToDGV("Life", Life, Units, dgv)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        Public Sub FileIO(objSR As StreamReader, objSW As StreamWriter, ByVal ReadOrWrite As String)
            Try
                ' ReadOrWrite picks the direction, so the same keys serve both saving and loading.
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "FATIGUE_DIN4133.CATEGORY", Category, 36)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "FATIGUE_DIN4133.LIFE", Life, 20)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Copies only Category and Life; CodeName, CodeDesc, Help and UserInput keep the new
        ''' object's defaults.
        ''' </summary>
        Friend Function Clone() As clsFatigue_DIN4133
            Clone = New clsFatigue_DIN4133

            With Clone
                .Category = Category
                .Life = Life
            End With
        End Function

    End Class
#End Region

End Module
