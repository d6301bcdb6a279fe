''' <summary>
''' The background colours of a drawing viewport: top, bottom and intermediate colour, and the
''' position (0 to 1) of the intermediate colour.
''' </summary>
Public Class clsBackGroundColor
    Public Property ColorBackgroundTop As Color = Color.White
    Public Property ColorBackgroundBot As Color = Color.White
    Public Property ColorBackgroundInt As Color = Color.White
    ''' <summary>
    ''' Only stored here: the dialog below neither shows nor edits the position, so LaunchForm and
    ''' OK leave it as it was.
    ''' </summary>
    Public Property ColorBackgroundIntPos As Double = 0.2
End Class

''' <summary>
''' Lets the user pick the viewport background colours. LaunchForm takes the colours to edit;
''' OK writes the picked colours back into them and returns DialogResult.OK, Cancel leaves them.
''' </summary>
Public Class frmBackground
    Inherits System.Windows.Forms.Form

    Private _Colors As clsBackGroundColor
    ''' <summary>
    ''' Working copy of the three colours, indexed 0 top, 1 bottom, 2 intermediate. The object
    ''' passed to LaunchForm is written only in btnOk_Click, which is what lets Cancel throw the
    ''' picks away.
    ''' </summary>
    Private ReadOnly _Picked(2) As Color
    Private ReadOnly _Swatches(2) As Button
    Friend WithEvents btnOk As New Button
    Friend WithEvents btnCancel As New Button

    Public Sub New()
        Me.Text = "Background Colours"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(260, 170)
        Dim Captions() As String = {"Top", "Bottom", "Intermediate"}
        For i As Integer = 0 To 2
            Dim lbl As New Label With {.Text = Captions(i), .Location = New Point(12, 15 + 35 * i), .AutoSize = True}
            ' Tag holds the slot index i, so the one Swatch_Click handler can tell which colour a
            ' click belongs to.
            _Swatches(i) = New Button With {.Location = New Point(120, 10 + 35 * i), .Size = New Size(120, 25), .Tag = i}
            AddHandler _Swatches(i).Click, AddressOf Swatch_Click
            Me.Controls.Add(lbl)
            Me.Controls.Add(_Swatches(i))
        Next
        btnOk.Text = "&Ok"
        btnOk.Location = New Point(84, 130)
        btnCancel.Text = "&Cancel"
        btnCancel.Location = New Point(168, 130)
        Me.Controls.Add(btnOk)
        Me.Controls.Add(btnCancel)
        Me.AcceptButton = btnOk
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' Has to run before the form is shown, because it sets _Colors, which btnOk_Click writes into.
    ''' It does not show the form itself.
    ''' </summary>
    Public Sub LaunchForm(ByVal Colors As clsBackGroundColor)
        _Colors = Colors
        _Picked(0) = Colors.ColorBackgroundTop
        _Picked(1) = Colors.ColorBackgroundBot
        _Picked(2) = Colors.ColorBackgroundInt
        For i As Integer = 0 To 2
            _Swatches(i).BackColor = _Picked(i)
        Next
    End Sub

    Private Sub Swatch_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim i As Integer = CInt(CType(sender, Button).Tag)
        ' The colour dialog opens on the current pick; on any result but OK the slot and its
        ' swatch keep their colour.
        Using dlg As New ColorDialog With {.Color = _Picked(i)}
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                _Picked(i) = dlg.Color
                _Swatches(i).BackColor = dlg.Color
            End If
        End Using
    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click
        _Colors.ColorBackgroundTop = _Picked(0)
        _Colors.ColorBackgroundBot = _Picked(1)
        _Colors.ColorBackgroundInt = _Picked(2)
        ' On a form shown modally, setting DialogResult closes it, so no Close call is needed here
        ' or in Cancel.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
