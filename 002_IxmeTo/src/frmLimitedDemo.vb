''' <summary>
''' Lets the user choose one of three modes, exposed as Boolean properties for the caller to read
''' after the form closes; each radio handler sets its own flag and clears the other two, so exactly
''' one stays True.
''' </summary>
Public Class frmLimitedDemo

#Region "Fields"

    Public Property Demo As Boolean = True

    Public Property DemoGuy As Boolean

    Public Property Blank As Boolean

#End Region

#Region "Events"

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Like Cancel, this only closes the form, so the flags keep the last selection either way.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Acts only on becoming checked, because the button losing its check also raises
    ''' CheckedChanged.
    ''' </summary>
    Private Sub rdDemo_CheckedChanged(sender As Object, e As EventArgs) Handles rdDemo.CheckedChanged
        If rdDemo.Checked = True Then
            Demo = True
            DemoGuy = False
            Blank = False
        End If
    End Sub

    Private Sub rdDemoGuy_CheckedChanged(sender As Object, e As EventArgs) Handles rdDemoGuy.CheckedChanged
        If rdDemoGuy.Checked = True Then
            Demo = False
            DemoGuy = True
            Blank = False
        End If
    End Sub

    Private Sub rdNew_CheckedChanged(sender As Object, e As EventArgs) Handles rdNew.CheckedChanged
        If rdNew.Checked = True Then
            Demo = False
            DemoGuy = False
            Blank = True
        End If
    End Sub

#End Region

End Class
