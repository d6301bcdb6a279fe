' Displays and edits one guy lug set, taken from the shared collection GuyLug_Col at position
' index, and draws it in an Eyeshot viewport. On load the form hides the tab headers, binds the
' two material combos, converts the stored values into form units and fills the fields. It then
' draws the lug through btnDrawing_Click. The shared IsFormLoading flag stops the type-change
' handler from redrawing while the fields are being filled. After load, changing the lug type
' swaps the tab and picture and redraws, and the Std button loads standard dimensions for the
' entered wire diameter and redraws.
Imports MecaLibrary.Meca_GuyLug
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.ValretroSectionProperties
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.ModFormsDT
Imports MecaLibrary.Module_Eyeshot

Partial Public Class frmGuyLugDetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so its events can be handled; after each drawing step it is zoomed to
    ''' fit and invalidated so the new geometry is shown.
    ''' </summary>
    Private WithEvents vpGuyLug As devDept.Eyeshot.ViewportLayout

    Private Sub frmGuyLugDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set before any combo is touched, so the SelectedIndexChanged events raised during
        ' loading clear the viewport but do not draw; it is cleared again only at the end of the
        ' existing-entry branch.
        IsFormLoading = True

        AddContextMenu()

        ' Flat buttons with a fixed item size of 0 by 1 shrink the tab headers to nothing, so the
        ' user can reach a tab only through the lug type combo.
        tcGuyLugDetail.Appearance = TabAppearance.FlatButtons
        tcGuyLugDetail.ItemSize = New Size(0, 1)
        tcGuyLugDetail.SizeMode = TabSizeMode.Fixed
        Call BindMaterialForSingle()
        Call BindMaterialForDouble()
        Try
            ' Displayed elevations are offset by Elev_Adj; for example, a stored elevation of 10
            ' with Elev_Adj of 2 is shown as 12.
            Me.lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True)
            cmbGuyLugType.SelectedIndex = 0
            lblNote.Text = "Note: All Units are " & Unit_Len.UnitParenthesisStr(Units_Form) & " unless otherwise noted."
            lblElevation.Text = "Elevation " & Unit_Elev.UnitParenthesisStr(Units_Form) & ":"
            lblGuyWireDia.Text = "GuyWireDia " & Unit_Len.UnitParenthesisStr(Units_Form) & ":"

            ' Provisional title built from the zero-based index; it is replaced at the end of
            ' loading by the stored GuySetNumber when an entry exists.
            Me.Text = "Guy Lug " & cmbGuyLugType.SelectedItem.ToString() & " Set # " & (index + 1).ToString()

            'set existing value
            If GuyLug_Col(index) IsNot Nothing Then
                ' A stored type that is not in the combo list falls back to "Single", so the tab
                ' and picture still match a valid choice.
                If IsComboListValidValue(cmbGuyLugType, CStr(GuyLug_Col(index).GuyLugType)) Then
                    cmbGuyLugType.SelectedItem = GuyLug_Col(index).GuyLugType
                Else
                    cmbGuyLugType.SelectedItem = "Single"
                End If


                txtElevation.Text = Unit_Elev.SendStrToForm(GuyLug_Col(index).Elevation + Elev_Adj, Units_Form)
                txtGuyWireDia.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).GuyWireDia, Units_Form)

                If GuyLug_Col(index).IsWireRope = True Then
                    rbRope.Checked = True
                ElseIf GuyLug_Col(index).IsWireRope = False Then
                    rbStrand.Checked = True
                End If

                txtDistFromODOfRepadToHole.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).DistFromODOfRepadToHole, Units_Form)
                txtRadiusOfLug.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).RadiusOfLug, Units_Form)
                txtDistFromTopOfLugToHole.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).DistFromTopOfLugToHole, Units_Form)
                txtSingleLugThickness.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).SingleLugThickness, Units_Form)
                txtSingleHoleDiameter.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).SingleHoleDiameter, Units_Form)
                txtStiffeningRingThickness.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).StiffeningRingThickness, Units_Form)
                txtRepadBandThickness.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).RepadBandThickness, Units_Form)
                txtRepadBandExtensionAboveOrBelowLug.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).RepadBandExtensionAboveOrBelowLug, Units_Form)
                txtCheekPlateThickness.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).CheekPlateThickness, Units_Form)
                txtCheekPlateOD.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).CheekPlateOD, Units_Form)
                txtSingleFilletWeldLegSize.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).SingleFilletWeldLegSize, Units_Form)

                txtFilletWeldLegSize.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).FilletWeldLegSize, Units_Form)
                txtThicknessOfStiffeners.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).ThicknessOfStiffeners, Units_Form)
                txtDepthOfStiffeners.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).DepthOfStiffeners, Units_Form)
                txtODOfCheckPlate.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).ODOfCheckPlate, Units_Form)
                txtThicknessOfCheekPlate.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).ThicknessOfCheekPlate, Units_Form)
                txtHoleDiameter.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).HoleDiameter, Units_Form)
                txtLugThickness.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).LugThickness, Units_Form)
                txtLugRadius.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).LugRadius, Units_Form)
                txtDistFromEdgeOfStiffenerToHole.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).DistFromEdgeOfStiffenerToHole, Units_Form)
                txtLugHeight.Text = Unit_Len.SendStrToForm(GuyLug_Col(index).LugHeight, Units_Form)

                Dim GuySetNum As String
                GuySetNum = GuyLug_Col(index).GuySetNumber.ToString
                Me.Text = "Guy Lug " & cmbGuyLugType.SelectedItem.ToString() & " Set # " & GuySetNum

                ' EnableGuySysEntries decides whether the wire type, elevation and wire diameter
                ' can be edited on this form.
                If EnableGuySysEntries = True Then
                    rbRope.Enabled = True
                    rbStrand.Enabled = True
                    txtElevation.Enabled = True
                    txtGuyWireDia.Enabled = True
                Else
                    rbRope.Enabled = False
                    rbStrand.Enabled = False
                    txtElevation.Enabled = False
                    txtGuyWireDia.Enabled = False
                End If

                Dim inMaterialName As String
                inMaterialName = GuyLug_Col.Item(index).Material

                'Set Mat combo
                If GuyLug_Col.Item(index).EffGuyLugType() = "Single Lug" Then
                    ComboBox1.SelectedValue = inMaterialName
                ElseIf GuyLug_Col.Item(index).EffGuyLugType() = "Double Lug" Then
                    ComboBox2.SelectedValue = inMaterialName
                End If


                ' IsFormLoading is still True at this point, so this block is skipped during load
                ' and the initial drawing comes from the btnDrawing_Click call that follows.
                If Not IsFormLoading Then
                    Me.vpGuyLug.ZoomFit()
                    Me.vpGuyLug.Invalidate()
                End If
                Call btnDrawing_Click(Me, System.EventArgs.Empty)

                IsFormLoading = False
            End If

            ' The tracker is created only after every field is filled, so the loaded values become
            ' the clean baseline; if data was already marked as changed, no new tracker is
            ' created.
            If Not IsDataChanged Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Private Sub cmbGuyLugType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGuyLugType.SelectedIndexChanged
        Dim ChangedToStr As String

        Try
            ' Keeps the previous type so a redraw happens only on a real change; an index other
            ' than 0 or 1 leaves GuyLugType as it was.
            ChangedToStr = GuyLugType
            If cmbGuyLugType.SelectedIndex = 0 Then
                tcGuyLugDetail.SelectedTab = tcGuyLugDetail.TabPages(0)
                PictureBox1.Image = My.Resources.GuyLug_Single
                GuyLugType = "Single"
            ElseIf cmbGuyLugType.SelectedIndex = 1 Then
                tcGuyLugDetail.SelectedTab = tcGuyLugDetail.TabPages(1)
                PictureBox1.Image = My.Resources.GuyLug_Double
                GuyLugType = "Double"
            End If

            ' Both conditions are evaluated; a previous value of Nothing means this is the first
            ' selection, so nothing is cleared.
            If ChangedToStr <> GuyLugType And ChangedToStr IsNot Nothing Then
                Chg_Viewport.Clear()
                If Not IsFormLoading Then
                    Call Draw_GuyLug()
                    Me.vpGuyLug.ZoomFit()
                    Me.vpGuyLug.Invalidate()
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Private Sub btnStd_Click(sender As Object, e As EventArgs) Handles btnStd.Click
        Try

            ' Runs only for a positive wire diameter, converted from form units; blank or
            ' non-positive input does nothing.
            If Not String.IsNullOrEmpty(txtGuyWireDia.Text.Trim) AndAlso Unit_Len.GetValFromForm(txtGuyWireDia.Text.Trim, Units_Form, False) > 0 Then

                ' The flag is raised while standard values are being filled in and lowered again
                ' on both paths, but an exception skips the reset.
                IsStdClick = True
                'prepare preset and prepare guy lug shapes
                Chg_Viewport.Clear()

                ' The standard dimensions are chosen from the converted wire diameter, and the lug
                ' is then redrawn from the updated fields.
                Call GetStanderedValues(Unit_Len.GetValFromForm(txtGuyWireDia.Text.Trim, Units_Form, False))
                Call Draw_GuyLug()
                Me.vpGuyLug.ZoomFit()
                Me.vpGuyLug.Invalidate()
            End If
            IsStdClick = False
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
End Class
