' Design tips are kept as a list of line records, each holding its text, font size, style and
' colour. Callers append lines through the collection's Add, which fills in defaults for missing
' inputs, and read them back by index in the order they were added.
Namespace MecaLibrary

    ''' <summary>
    ''' Design tips gathered during an analysis and shown line by line in the design tips
    ''' window, each line with its own size, style and colour.
    ''' </summary>
    Public Module Meca_DesignTips

        ''' <summary>
        ''' One tip line. Its defaults (12-point regular black text, empty line) are the same ones
        ''' Add falls back to.
        ''' </summary>
        Public Class clsDesignTip
            Private _Line As String = ""
            Private _Color As Color = Color.Black
            Private _Size As Single = 12
            Private _Style As FontStyle = FontStyle.Regular

            Public Property Line As String
                Get
                    Return _Line
                End Get
                Set(value As String)
                    ' A Nothing line is kept as "", so readers of Line never see Nothing.
                    _Line = If(value, "")
                End Set
            End Property

            Public Property Color As Color
                Get
                    Return _Color
                End Get
                Set(value As Color)
                    _Color = value
                End Set
            End Property

            Public Property Size As Single
                Get
                    Return _Size
                End Get
                Set(value As Single)
                    _Size = value
                End Set
            End Property

            Public Property Style As FontStyle
                Get
                    Return _Style
                End Get
                Set(value As FontStyle)
                    _Style = value
                End Set
            End Property
        End Class

        Public Class clsDesignTip_Collection
            Inherits CollectionBase

            Default Public ReadOnly Property Item(ByVal index As Integer) As clsDesignTip
                Get
                    Return CType(List.Item(index), clsDesignTip)
                End Get
            End Property

            Public Sub Add(ByVal Size As Single, ByVal Style As FontStyle, ByVal Color As Color, ByVal Line As String)
                Dim t As New clsDesignTip
                ' A size of zero or less falls back to 12; for example, 0 or -3 gives 12, while 14
                ' is kept.
                t.Size = If(Size > 0, Size, 12)
                t.Style = Style
                ' An empty Color, such as the default Color value, falls back to black.
                t.Color = If(Color.IsEmpty, Color.Black, Color)
                t.Line = Line
                List.Add(t)
            End Sub
        End Class

    End Module

End Namespace
