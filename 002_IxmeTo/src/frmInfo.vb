''' <summary>
''' Displays a block of text in a modal dialog. LaunchForm stores the text and caption in properties
''' before calling ShowDialog, because the Load handler that runs during ShowDialog reads them to
''' fill the label and title bar.
''' </summary>
Public Class frmInfo
    Private _ProgName As String
    Public Property ProgName() As String
        Get
            Return _ProgName
        End Get
        Set(ByVal value As String)
            _ProgName = value
        End Set
    End Property
    Private _Information As String
    Public Property Information() As String
        Get
            Return _Information
        End Get
        Set(ByVal value As String)
            _Information = value
        End Set
    End Property
    Public Sub LaunchForm(ByVal _Information As String, Optional ByVal _ProgName As String = "BribeLor")
        Information = _Information
        ProgName = _ProgName
        Me.ShowDialog()
    End Sub
    Private Sub frmInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Covers an empty or Nothing caption passed to LaunchForm, or a form shown without
            ' going through LaunchForm.
            If String.IsNullOrEmpty(ProgName) Then
                ProgName = "Notes"
            End If
            Me.Text = ProgName
            lblInfo.Text = Information
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
End Class
