Namespace BribeLor.Resources
    ''' <summary>
    ''' The toolbar pictures of the main window and the part drawing. The picture files are not in the
    ''' repository, so each one is a blank placeholder of toolbar size.
    ''' </summary>
    Public NotInheritable Class Images

        Private Shared Function Blank() As Image
            Return New Bitmap(16, 16)
        End Function

        Public Shared Function Bitmap02() As Image
            Return Blank()
        End Function
        Public Shared Function Bitmap03() As Image
            Return Blank()
        End Function
        Public Shared Function Bitmap10() As Image
            Return Blank()
        End Function
        Public Shared Function Bitmap11() As Image
            Return Blank()
        End Function
        Public Shared Function Bitmap13() As Image
            Return Blank()
        End Function
        Public Shared Function Bitmap14() As Image
            Return Blank()
        End Function
        Public Shared Function Bitmap15() As Image
            Return Blank()
        End Function
        Public Shared Function Bitmap16() As Image
            Return Blank()
        End Function
        Public Shared Function Bitmap17() As Image
            Return Blank()
        End Function
        Public Shared Function Bitmap18() As Image
            Return Blank()
        End Function
        Public Shared Function HiddenLines() As Image
            Return Blank()
        End Function
        Public Shared Function Print() As Image
            Return Blank()
        End Function
    End Class
End Namespace
