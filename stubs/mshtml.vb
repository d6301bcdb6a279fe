' Stand-in for the mshtml interop interfaces (the Internet Explorer document object model). Mono's
' WebBrowser has no engine and gives no DOM document, so nothing implements these; they are the
' interfaces 002 frmAnalOutput names, with the members it calls.
Namespace mshtml

    Public Interface IHTMLDocument
        ReadOnly Property selection() As IHTMLSelectionObject
    End Interface

    Public Interface IHTMLDocument2
        Inherits IHTMLDocument
    End Interface

    Public Interface IHTMLSelectionObject
        Function createRange() As Object
        Sub [empty]()
    End Interface

    Public Interface IHTMLTxtRange
        Property text() As String
        Function findText(ByVal [String] As String, ByVal count As Integer, ByVal Flags As Integer) As Boolean
        Sub [select]()
        Sub collapse(ByVal Start As Boolean)
    End Interface

End Namespace
