Namespace MecaLibrary
    ''' <summary>
    ''' The load, configuration and code enumerations kept from the program's first version, which
    ''' the letter and safety-factor helpers of the App part compare with.
    ''' </summary>
    Public Module Vb6Migration

        Public Enum enuLoadDefType
            Dead
            Fluid
            Live
            Wind
            Seismic
        End Enum

        Public Enum enuConfigType
            Operating
            Startup
            Shutdown
            Test
        End Enum

        Public Enum enuStressCode
            B31_1
            B31_4
        End Enum

        Public Enum enuFatigueDontCheck
            TAG
        End Enum

    End Module
End Namespace
