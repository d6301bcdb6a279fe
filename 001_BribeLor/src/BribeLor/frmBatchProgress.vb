' Shows batch insertion progress in labels that callers set: total files, current file, a running
' count and a final message.
Namespace BribeLor
Public Class frmBatchProgress

    Private Sub frmBatchProgress_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblStart.Text = "Batch Insertion Loading....."
    End Sub

    Public Sub AddItem(Desc As Integer)
        lblProcessTillNow.Text = Convert.ToString(Desc)
        ' Refresh repaints at once, so the number shows even while the caller keeps the UI thread
        ' busy.
        lblProcessTillNow.Refresh()

    End Sub
    Public Sub TotalFileCount(Count As Integer)
        lblTotalFile.Text = Convert.ToString(Count)
    End Sub

    Public Sub AddFileName(Filename As String)
        lblStart.Text = "Inserting records from file " & Filename
        lblStart.Refresh()

    End Sub
    Public Sub CompeletdProgess()
        lblStart.Text = "Batch Operation Successfully completed."
    End Sub
End Class
End Namespace
