' Shows a modal dialog where the user picks a source folder and a destination folder for a batch
' job, and reports whether they confirmed. LaunchForm fills the folder fields and folder browsers,
' shows the form, then writes the chosen paths back through its ByRef arguments. The browse
' buttons update the fields and labels. The OK handler checks the folders before closing.
Namespace BribeLor
Public Class frmBatchFolders

    Dim _Folder_Source As String
    Dim _Folder_Dest As String
    Public YesNoOption As String

    ''' <summary>
    ''' The paths are copied back to the caller even when the dialog is dismissed. The caller's
    ''' option argument is changed only when the outcome is "YES"; otherwise it keeps its incoming
    ''' value.
    ''' </summary>
    Public Sub LaunchForm(ByRef Folder_Source As String, ByRef Folder_Dest As String, ByRef _YesNoOption As String)
        _Folder_Source = Folder_Source
        _Folder_Dest = Folder_Dest
        fbd_Source.SelectedPath = Folder_Source
        fbd_Dest.SelectedPath = Folder_Dest
        Update_lbl()
        YesNoOption = "NO"
        Me.ShowDialog()
        Folder_Source = _Folder_Source
        Folder_Dest = _Folder_Dest
        If YesNoOption = "YES" Then
            _YesNoOption = "YES"
            YesNoOption = _YesNoOption
        End If
    End Sub

    Private Sub btnSource_Click(ByVal e As Object, ByVal o As System.EventArgs) Handles btnSource.Click
        ' Cancelling the browser leaves SelectedPath unchanged, so the field keeps its previous
        ' folder.
        fbd_Source.ShowDialog()
        _Folder_Source = fbd_Source.SelectedPath
        Update_lbl()
    End Sub
    Private Sub btnDest_Click(ByVal e As Object, ByVal o As System.EventArgs) Handles btnDest.Click
        fbd_Dest.ShowDialog()
        _Folder_Dest = fbd_Dest.SelectedPath
        Update_lbl()
    End Sub

    Private Sub Update_lbl()
        lblSource.Text = _Folder_Source
        lblDest.Text = _Folder_Dest
    End Sub

    Private Sub btnOK_Click(ByVal e As Object, ByVal o As System.EventArgs) Handles btnOK.Click
        Dim DirInfo_Source, DirInfo_Dest As Object
        ' This is a plain string comparison, so OK is refused only when both fields hold identical
        ' text. After that, both folders must exist on disk.
        If _Folder_Source = _Folder_Dest Then
            MsgBox("Can not use same folder for source & dest")
            Exit Sub
        End If
        DirInfo_Source = New IO.DirectoryInfo(_Folder_Source)
        DirInfo_Dest = New IO.DirectoryInfo(_Folder_Dest)
        If DirInfo_Source.Exists = False Then
            MsgBox("Folder Source does not exist " & _Folder_Source)
            Exit Sub
        End If
        If DirInfo_Dest.Exists = False Then
            MsgBox("Folder Dest does not exist " & _Folder_Dest)
            Exit Sub
        End If
        Me.Close()
        YesNoOption = "YES"
    End Sub

    ''' <summary>
    ''' Every way of closing the form resets the outcome to "NO".
    ''' </summary>
    Private Sub frmBatchFolders_Closing(ByVal e As Object, ByVal o As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        YesNoOption = "NO"
    End Sub

End Class
End Namespace
