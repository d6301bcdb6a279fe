''' <summary>
''' Edits five text fields of a project-info object in a modal dialog. LaunchForm keeps the caller's
''' object and shows the dialog. Load copies the trimmed values into the text boxes and, if no
''' change is pending, starts a control tracker. OK writes the trimmed text back through SetAll and
''' raises the shared IsDataChanged flag when the tracker saw edits, while Cancel closes without
''' writing anything.
''' </summary>
Public Class frmProjectInfo
    Dim Form_ProjectInfo As New Module_GeneralInfo.clsProjectInfo
    Dim IsLoading As Boolean = False
    Dim IsOkClick As Boolean = False

    Dim _ControlTracker As FormControlTracker

    Public Sub LaunchForm(ByRef _ProjectInfo As clsProjectInfo)
        ' Holding the caller's own object lets SetAll in OK update it in place.
        Form_ProjectInfo = _ProjectInfo
        ShowDialog()
    End Sub

    Private Sub frmProjectInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            IsLoading = True
            If Form_ProjectInfo IsNot Nothing Then
                With Form_ProjectInfo
                    txtProjectNumber.Text = .ProjectNumber.Trim
                    txtProjectDescription.Text = .ProjectDescription.Trim
                    txtProjectLocation.Text = .ProjectLocation.Trim
                    txtClientName.Text = .ClientName.Trim
                    txtDesigner.Text = .Designer.Trim
                End With
            End If
            IsLoading = False

            If IsDataChanged = False Then
                ' The tracker is built after the boxes are filled, so the loaded values form the
                ' clean baseline.
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            With Form_ProjectInfo
                ' Values are written back on every OK, even unchanged ones.
                .SetAll(txtProjectNumber.Text.Trim, txtProjectDescription.Text.Trim, txtProjectLocation.Text.Trim, txtClientName.Text.Trim, txtDesigner.Text.Trim)
            End With

            ' This can only set the flag, never clear it.
            If IsDataChanged = False Then
                If _ControlTracker.IsDirty = True Then
                    IsDataChanged = True
                End If
            End If

            Me.Close()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Closing without SetAll leaves the caller's object as it was.
        Me.Close()
    End Sub
End Class
