Imports MecaLibrary.MecaUnits
Imports VB = Microsoft.VisualBasic
Public Class frmBaseplateMenu

    Dim Units As String        'Swich between Metric and Imperial units
    Public Property Dbolt As Double

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Units must be set before this runs, which LaunchForm does ahead of ShowDialog. The label and
    ''' the starting diameter are both formatted in those units.
    ''' </summary>
    Private Sub frmBaseplateMenu_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'Purpose: this sub initialises the form
        'Issues : displays strings in the units currently used
        Try
            ''Add Dbolt
            lblLen.Text = Unit_Len.UnitStr(Units)
            txtDbolt.Text = Unit_Len.SendStrToForm(Dbolt, Units, False, False)

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        Try
            ' The text is converted from the display units back into Dbolt. If that throws, the
            ' message is shown and the dialog stays open.
            Dbolt = Unit_Len.GetValFromForm(txtDbolt.Text, Units, False)
            Me.Close()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the dialog modally, then reads Dbolt from the text box again, whichever button closed
    ''' it. The result is left in Dbolt.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Dbolt As Double, ByVal _Units As String)
        Units = _Units 'NewUnits for the local form
        Dbolt = _Dbolt
        Me.ShowDialog()

        '' Get variables in the right units
        Dbolt = Unit_Len.GetValFromForm(txtDbolt.Text, Units, False)
    End Sub
End Class
