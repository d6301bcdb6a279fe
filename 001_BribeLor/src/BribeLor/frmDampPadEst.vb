' Edits a damping pad's segment count, length, width, gap and cut-back in a modal dialog.
' LaunchForm shows the form and returns DampPad through its ByRef argument, Load fills the
' controls from it, and only OK writes the edited values back.
Namespace BribeLor
Public Class frmDampPadEst

    Public Property DampPad As IxmeTo.Module_Damping.clsDampPadValretro

    Sub LaunchForm(ByRef _DampPadMeca As IxmeTo.Module_Damping.clsDampPadValretro)
        DampPad = _DampPadMeca
        Me.ShowDialog()
        _DampPadMeca = DampPad
    End Sub

    Private Sub frmCarter_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim arrNumSeg As New ArrayList

        Dim NBolt As Integer = DampPad.BP.NBolt
        Dim NMaxSeg As Integer = CInt(NBolt / 2)

        For i As Integer = 1 To NMaxSeg
            ' Keeps only exact divisors of the bolt count, so 12 bolts offers 1, 2, 3, 4 and 6.
            If (NBolt / i) = Int(NBolt / i) Then
                cmbNumSeg.Items.Add(i)
            End If
        Next

        cmbNumSeg.Text = (NBolt / 2).ToString()
        txtLength.Text = DampPad.Len.ToString()
        txtWidth.Text = DampPad.Width.ToString()
        txtGap.Text = DampPad.Gap.ToString()
        txtCutBack.Text = DampPad.CutBack.ToString()

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Val reads the leading number of the text and yields 0 for non-numeric input.
        DampPad.NumSeg = CInt(Val(cmbNumSeg.Text))
        DampPad.Len = Val(txtLength.Text)
        DampPad.Width = Val(txtWidth.Text)
        DampPad.Gap = Val(txtGap.Text)
        DampPad.CutBack = Val(txtCutBack.Text)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
End Namespace
