Namespace MecaLibrary
    ''' <summary>
    ''' Fonts and colours of the reports, and small general helpers.
    ''' </summary>
    Public Module MecaGeneral

        ''' <summary>Fixed-width font of report text and tables, so columns line up.</summary>
        Public Font_Normal As New Font("Courier New", 9.0F, FontStyle.Regular)

        ''' <summary>Header font of report tables.</summary>
        Public Font_Header As New Font("Courier New", 9.0F, FontStyle.Bold)

        ''' <summary>Font of tables written as HTML, where the browser lines up the columns.</summary>
        Public HtmlFont_Normal As New Font("Arial", 9.0F, FontStyle.Regular)

        ''' <summary>Colour of report headers.</summary>
        Public ColorHdr As Color = Color.DarkBlue

        ''' <summary>Colour of normal report lines.</summary>
        Public ColorNorm As Color = Color.Black

        ''' <summary>An integer as text with no leading space, e.g. 3 gives "3" and -2 gives "-2".</summary>
        Public Function StrInt(ByVal Value As Integer) As String
            Return Trim(Str(Value))
        End Function

    End Module
End Namespace
