' Holds the three inputs of a UBC97 wind calculation: wind speed, the value stored as Importance,
' and an exposure category. It builds grid input rows for them, moves values between those rows
' and a DataGridView, and reads or writes them as tagged lines in a text file. UserInput_Setup
' must run before UserInput_GetFromForm or UserInput_SetValToForm, because both use the UserInput
' collection it stores.
Imports MecaLibrary
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MembJointLoads
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFileIO

Public Module Wind_UBC97
#Region "Class"
    Public Class clsWind_UBC97
        Private _CodeName As String
        Private _CodeDesc As String
        Private _V As Double
        Private _Importance As Double
        ''' <summary>
        ''' Defaults to "B", which is the first dropdown choice and also the value passed to LineIO
        ''' for the exposure line.
        ''' </summary>
        Private _Exposure As String = "B"
        Private _UserInput As clsUserInputCollection
        ''' <summary>
        ''' Starts as an empty collection; nothing in this class adds loads to it.
        ''' </summary>
        Private _WindLoads As clsMembJointLoad_Collection = New clsMembJointLoad_Collection
        Public Property V() As Double
            Get
                Return _V
            End Get
            Set(ByVal value As Double)
                _V = value
            End Set
        End Property
        Public Property Importance() As Double
            Get
                Return _Importance
            End Get
            Set(ByVal value As Double)
                _Importance = value
            End Set
        End Property
        Public Property Exposure() As String
            Get
                Return _Exposure
            End Get
            Set(ByVal value As String)
                _Exposure = value
            End Set
        End Property
        Public Property UserInput() As clsUserInputCollection
            Get
                Return _UserInput
            End Get
            Set(ByVal value As clsUserInputCollection)
                _UserInput = value
            End Set
        End Property
        Public Property CodeName() As String
            Get
                Return _CodeName
            End Get
            Set(ByVal value As String)
                _CodeName = value
            End Set
        End Property
        Public Property CodeDesc() As String
            Get
                Return _CodeDesc
            End Get
            Set(ByVal value As String)
                _CodeDesc = value
            End Set
        End Property
        Public Property WindLoads() As clsMembJointLoad_Collection
            Get
                Return _WindLoads
            End Get
            Set(ByVal value As clsMembJointLoad_Collection)
                _WindLoads = value
            End Set
        End Property
        ''' <summary>
        ''' The parameters have the same names as the backing fields, so inside this method _V and
        ''' the others refer to the arguments. Assigning through Me.V and the other properties is
        ''' what stores them.
        ''' </summary>
        Public Sub SetAll(_V As Double, _Importance As Double, _Exposure As String)
            Me.V = _V
            Me.Importance = _Importance
            Me.Exposure = _Exposure
        End Sub
        ''' <summary>
        ''' Builds a new collection on each call: a title row from CodeDesc, then rows for V,
        ''' Importance and Exposure seeded with their current values. It then replaces UserInput
        ''' with the new collection. The V row is always registered with "ENGLISH" rather than the
        ''' Units argument.
        ''' </summary>
        Public Function UserInput_Setup(Units As String) As clsUserInputCollection
            UserInput_Setup = New clsUserInputCollection
            Try
#Region "User Input"
                With UserInput_Setup
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc)
                    .Add("V", "Wind Speed", V, "ENGLISH", Unit_Velocity, "DOUBLE", "Wind speed based upon 50 year return, 3 second gust")
                    .Add("Importance", "Topography Factor", Importance, Units, Unit_None3, "DOUBLE", "Topography Factor")
                    Dim Choices As New ArrayList
                    Choices.Add("B")
                    Choices.Add("C")
                    Choices.Add("D")
                    Dim strExposure As String = "B = Terrein with building, C = Terrein which is flat And Open, D = Extend Inland"
                    ' Limits Exposure to the three categories B, C and D, with the explanatory
                    ' text shown alongside them.
                    .AddDropDown("Exposure", "Exposure Categories", Exposure, Choices, strExposure)
                End With
#End Region
                'Set to class
                UserInput = UserInput_Setup
            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' Looks up values by the keys "V", "Importance" and "Exposure", so these must match the
        ''' keys added in UserInput_Setup.
        ''' </summary>
        Public Sub UserInput_GetFromForm(dgv As DataGridView, Units As String)
            Try
                V = UserInput.GetValFromDGV("V", Units, dgv)
                Importance = UserInput.GetValFromDGV("Importance", Units, dgv)
                Exposure = UserInput.GetValFromDGV("Exposure", Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        Public Sub UserInput_SetValToForm(ByRef dgv As DataGridView, Units As String)
            Try
                UserInput.SetValToDGV("V", V, Units, dgv)
                UserInput.SetValToDGV("Importance", Importance, Units, dgv)
                UserInput.SetValToDGV("Exposure", Exposure, Units, dgv)
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Serves both loading and saving: readOrWrite tells LineIO which direction to use for each
        ''' tagged line. The tags and their order must stay identical in both directions so that a
        ''' saved file reads back into the same properties.
        ''' </summary>
        Friend Sub FileIO(objSR As System.IO.StreamReader, objSW As System.IO.StreamWriter, readOrWrite As String)
            Try
                LineIO(objSR, objSW, readOrWrite, "WIND_UBC97.V", V, 0)
                LineIO(objSR, objSW, readOrWrite, "WIND_UBC97.IMPORTANCE", Importance, 0)
                LineIO(objSR, objSW, readOrWrite, "WIND_UBC97.EXPOSURE", Exposure, "B")
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Copies only V, Importance and Exposure. The clone keeps a fresh empty WindLoads, no
        ''' UserInput and no CodeName or CodeDesc until these are set again.
        ''' </summary>
        Friend Function Clone() As clsWind_UBC97
            Dim CloneClass As New clsWind_UBC97
            With CloneClass
                .V = V
                .Importance = Importance
                .Exposure = Exposure
            End With
            Return CloneClass
        End Function
    End Class
#End Region

End Module
