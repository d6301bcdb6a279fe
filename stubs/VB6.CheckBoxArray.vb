' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray, the VB6 upgrade helper that
' keeps check boxes as an indexed control array. The real assembly is absent from Mono, so this
' small component takes its place with the members the designers call.
Imports System.ComponentModel

Namespace Microsoft.VisualBasic.Compatibility.VB6

    ''' <summary>
    ''' Holds the check boxes of a control array under their indexes.
    ''' </summary>
    Public Class CheckBoxArray
        Inherits Component
        Implements ISupportInitialize

        Private _items As New Dictionary(Of Short, CheckBox)

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>Puts the check box into the array under the index.</summary>
        Public Sub SetIndex(ByVal o As CheckBox, ByVal index As Short)
            _items(index) = o
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
