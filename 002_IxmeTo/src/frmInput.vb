''' <summary>
''' Asks the user for one numeric value in a modal dialog. Launch_Form sets the caption and label
''' text before ShowDialog, whose Load handler shows them together with the current ParamValue. OK
''' parses the text box into ParamValue, which stays readable on the instance after the dialog
''' closes.
''' </summary>
Public Class frmInput
    Private _FormTitle As String
    Public Property FormTitle() As String
        Get
            Return _FormTitle
        End Get
        Set(ByVal value As String)
            _FormTitle = value
        End Set
    End Property
    Private _ParamName As String
    Public Property ParamName() As String
        Get
            Return _ParamName
        End Get
        Set(ByVal value As String)
            _ParamName = value
        End Set
    End Property
    Private _ParamValue As Double
    Public Property ParamValue() As Double
        Get
            Return _ParamValue
        End Get
        Set(ByVal value As Double)
            _ParamValue = value
        End Set
    End Property
    Public Sub Launch_Form(ByVal _FormTitle As String, ByVal _ParamName As String)
        Me.FormTitle = _FormTitle
        Me.ParamName = _ParamName
        Me.ShowDialog()
    End Sub
    Private Sub frmInput_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = FormTitle
            lblParamName.Text = ParamName
            txtParamValue.Text = ParamValue.ToString
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            If Not txtParamValue.Text.Trim.Equals("") Then
                ParamValue = Convert.ToDouble(txtParamValue.Text.Trim)
                txtParamValue.Text = ""
            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
End Class
