' Starts the program by running a new ApplicationStartup with the command-line arguments.
Namespace ApplicationSupport
    Module Program
        Sub Main(ByVal args As String())
            Call New ApplicationStartup().Run(args)
        End Sub
    End Module
End Namespace
