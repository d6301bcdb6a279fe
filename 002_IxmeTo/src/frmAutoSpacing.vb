''' <summary>
''' Modal dialog, opened through Launch_Form, that appends evenly spaced orientations covering one
''' full turn to a list the caller passes in, starting at the entered first orientation. Cancel only
''' sets Cancelled and closes.
''' </summary>
Public Class frmAutoSpacing
    Public Cancelled As Boolean
    Private _Units_Form As String
    Private _OrientationList As ArrayList
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Dim dOrientation As Double, dQuantity As Double
        Dim sOrientation1 As Double, sOrientation2 As Double
        ' Angular step is 360 divided by the count; for example, 4 gives 90.
        dQuantity = 360 / CDbl(txtQuantity.Text)
        sOrientation1 = CDbl(txtFirstOrientation.Text)
        ' Ends one step short of a full turn so the start isn't repeated: first 10 with count 4
        ' yields 10, 100, 190, 280.
        sOrientation2 = CDbl(txtFirstOrientation.Text) + 360 - dQuantity
        For dOrientation = sOrientation1 To sOrientation2 Step dQuantity
            OrientationList.Add(dOrientation.ToString)
        Next
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Cancelled = True
        Me.Close()
    End Sub
    Public Property Units_Form() As String
        Get
            Return _Units_Form
        End Get
        Set(value As String)
            _Units_Form = value
        End Set
    End Property
    Public Property OrientationList() As ArrayList
        Get
            Return _OrientationList
        End Get
        Set(value As ArrayList)
            _OrientationList = value
        End Set
    End Property
    Public Sub Launch_Form(ByRef _OrientationList As ArrayList, _Units As String)
        OrientationList = _OrientationList
        Units_Form = _Units
        Me.ShowDialog()
        ' Hands the property's list back through the ByRef parameter.
        _OrientationList = OrientationList
    End Sub
End Class
