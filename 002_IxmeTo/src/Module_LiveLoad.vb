Imports System.IO
Imports System.Windows.Forms
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaMath
Imports MecaLibrary.Meca_CheckOutput
Imports MecaLibrary.MecaInput
Imports MecaLibrary.MecaOutput


Public Module Module_LiveLoad
    ''' <summary>
    ''' This class stores the load code used to calculate the live load,as well as the 
    ''' other input required for each variable live load.
    ''' </summary>
    Public Class clsLiveLoad
        Public Property CodeName As String
        Public Property CodeDesc As String
        ''' <summary>
        ''' Default of 100 matches the 100 psf value given in the input instructions and holds until
        ''' the user edits it or a file is read.
        ''' </summary>
        Public Property Live_Load As Double = 100

        ''' <summary>
        ''' Required user input to calculate live load
        ''' </summary>
        Public Property UserInput As clsUserInputCollection

#Region "   --- SETUP ---"
        ''' <summary>
        ''' This function sets all the properties of this object.
        ''' </summary>
        Public Sub SetAll(_Live_Load As Double)
            Live_Load = _Live_Load
        End Sub
        ''' <summary>
        ''' THis function creates a deep copy of the current object.
        ''' </summary>
        ''' <returns></returns>
        Public Function Clone() As clsLiveLoad
            Dim objNew As New clsLiveLoad

            With objNew
                .CodeName = CodeName
                .CodeDesc = CodeDesc
                .Live_Load = Live_Load
                ' Only the reference is copied, so the clone and the original share one input
                ' collection.
                .UserInput = UserInput
            End With
            Return objNew
        End Function

#End Region
#Region "   --- FILE I/O ---"
        Public Sub FileIO(ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String)
            ' The same call reads or writes depending on ReadOrWrite. The key "CODES.LIVELOAD"
            ' must stay unchanged so saved files and this code agree.
            Try
                'Get/Put Overall Member Rating
                LineIO(objSR, objSW, ReadOrWrite, "CODES.LIVELOAD", Live_Load)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

#End Region
#Region "   --- USER INPUT ---"
        ''' <summary>
        ''' This function creates a clsUserInputCollection with the required inputs to make this section.
        ''' </summary>
        ''' <param name="Units"></param>
        ''' <returns></returns>
        Public Function UserInput_Setup(ByVal Units As String) As clsUserInputCollection
            Dim objVars As New clsUserInputCollection

            Try
                With objVars
                    ' This title row holds no value and only shows CodeDesc as a heading.
                    .Add("", CodeDesc, "", "ENGLISH", Unit_None3, "TITLE", CodeDesc)

                    Dim strInstructions As String = MultiLine("Live load pressure applied to platforms.",
                                                              "A conservative value that is typically used",
                                                              "Is 100 psf [4.78 Kpa]")


                    ' The key "LiveLoad" is the one UserInput_GetFromForm reads back, so both must
                    ' match.
                    .Add("LiveLoad",
                         "Live Load pressure applied to platforms",
                         Live_Load,
                         "ENGLISH",
                         Unit_WindPress,
                         "DOUBLE",
                         strInstructions)
                End With

                'Set this properties
                UserInput = objVars

                'Return variables
                Return objVars

            Catch ex As Exception
                Throw ex
            End Try
        End Function
        ''' <summary>
        ''' This function sets the values of this object based on the data in the user input form.
        ''' </summary>
        ''' <param name="dgv"></param>
        ''' <param name="Units"></param>
        Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
            ' UserInput is set only by UserInput_Setup, so that must run first. Otherwise
            ' UserInput is Nothing and this throws.
            Try
                'Get values
                Live_Load = UserInput.GetValFromDGV("LiveLoad", Units, dgv)

            Catch ex As Exception
                Throw ex
            End Try
        End Sub

#End Region


    End Class
End Module
