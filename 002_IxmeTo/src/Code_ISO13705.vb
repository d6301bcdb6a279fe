' Defines the two method labels that every Method setting compares against.
Partial Public Module Code_ISO13705

    Public Const API_ASD As String = "Allowable Stress"
    Public Const API_Limit As String = "Limit State"

End Module
