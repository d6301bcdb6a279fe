' A read-only dialog that lists the licence manager's details as item and value rows. The
' constructor builds a two-column ListView and a Close button. On each Load the list is cleared
' and refilled from GlobalState.LicenseManager, one row per detail, with dates in the short date
' format and the trial flag shown as Yes or No.
Imports AppState

Namespace BribeLor
''' <summary>
''' Shows the details of the licence held by the licence manager: licence number, product and
''' option, installation, effective dates and whether it is a trial. Read-only.
''' </summary>
Public Class frmLicense
    Inherits Form

    Private lvDetails As New ListView
    Private WithEvents btnClose As New Button

    Public Sub New()
        Me.Text = "Licence Details"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(420, 250)
        lvDetails.View = View.Details
        lvDetails.FullRowSelect = True
        ' No header row, so the two columns read as a plain item and value table.
        lvDetails.HeaderStyle = ColumnHeaderStyle.None
        lvDetails.Columns.Add("Item", 150)
        lvDetails.Columns.Add("Value", 245)
        lvDetails.SetBounds(12, 12, 396, 190)
        btnClose.Text = "Close"
        btnClose.SetBounds(333, 213, 75, 25)
        Me.Controls.Add(lvDetails)
        Me.Controls.Add(btnClose)
        ' Escape closes the form through the Close button.
        Me.CancelButton = btnClose
    End Sub

    Private Sub frmLicense_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Cleared first so that a repeated Load does not add the rows twice.
        lvDetails.Items.Clear()
        With GlobalState.LicenseManager
            AddDetail("Licence number", .LicenseID.ToString)
            AddDetail("Product", .Product.ProductID.ToString)
            AddDetail("Product option", .ProductOption.ProdOptionID.ToString)
            AddDetail("Installation ID", .InstallationID)
            AddDetail("Installation name", .InstallationName)
            AddDetail("Effective from", .EffectiveStartDate.ToShortDateString)
            AddDetail("Effective until", .EffectiveEndDate.ToShortDateString)
            AddDetail("Trial", If(.IsTrial, "Yes", "No"))
        End With
    End Sub

    Private Sub AddDetail(ByVal item As String, ByVal value As String)
        ' The first string fills the Item column and the second fills the Value column.
        lvDetails.Items.Add(New ListViewItem(New String() {item, value}))
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
End Namespace
