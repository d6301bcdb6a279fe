' Lets the user pick a bolt material from a lookup dialog seeded with the current material text.
' Unless the dialog is cancelled, it copies back the chosen name and its ultimate stress,
' converted to the form's units; any error is shown in a custom message box.
Imports MecaLibrary.MecaCodes
Imports MecaLibrary.MecaUnits
Imports VB = Microsoft.VisualBasic
Partial Public Class frmBaseplate
    Inherits System.Windows.Forms.Form

    Private Sub btnBoltLookup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBoltLookup.Click
        Dim ThisBoltMat As New frmBoltMatLookup

        Try
            Dim thisMaterial As New Module_BoltMaterial.clsBoltMaterial
            Dim CancelPushed As Boolean = False

            thisMaterial.Material = txtBoltMatl.Text
            ThisBoltMat.LaunchForm(thisMaterial, CancelPushed, Units_Form)

            ' A cancelled lookup leaves both text boxes unchanged.
            If CancelPushed = False Then
                txtBoltMatl.Text = thisMaterial.Material
                ' The ultimate stress is formatted in the large-stress unit for Units_Form before
                ' it fills txtFt.
                txtFt.Text = Unit_Stress_Big.SendStrToForm(thisMaterial.UltimateStress, Units_Form, False, False)
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        Finally

        End Try
    End Sub
    Private Sub Frame3_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Frame3.Enter

    End Sub
End Class
