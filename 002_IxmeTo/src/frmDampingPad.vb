' Edits a damping pad's pad, washer and leveling thicknesses and its estimate flag in a modal
' dialog. LaunchForm stores the pad, criteria, maximum elevation and unit string in the
' properties, then opens the dialog. The Load handler reads those properties, so they must be set
' before ShowDialog. OK converts the text boxes back into the pad; Cancel closes without writing
' anything.
Imports MecaLibrary.MecaUnits

Public Class frmDampingPad

#Region "Properties"

    ''' <summary>
    ''' Unit-system string passed to every Unit_Len conversion, so the displayed text and the stored
    ''' values use the same units.
    ''' </summary>
    Property Units_Form As String
    Property DampPad As Module_Damping.clsDampPad
    Property Elev_Max As Double
    Property Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria

#End Region

#Region "Subs"

    ''' <summary>
    ''' Launches the form
    ''' </summary>
    ''' <remarks></remarks>
    Sub LaunchForm(ByRef _DampPad As Module_Damping.clsDampPad, _Damp_Criteria As Damp_Criteria_Module.clsDamp_Criteria, _Elev_Max As Double, _Units As String)

        Units_Form = _Units
        DampPad = _DampPad
        Damp_Criteria = _Damp_Criteria
        Elev_Max = _Elev_Max
        ShowDialog()

    End Sub

#End Region

#Region "Interface Buttons"

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click

        Try
            ' With no pad, OK returns without closing the dialog.
            If DampPad Is Nothing Then Exit Sub
            With DampPad
                ' If a conversion throws here, the fields already assigned keep their new values
                ' and the dialog stays open after the message.
                .Pad_Thk = Unit_Len.GetValFromForm(txtPadThk.Text, Units_Form, False)
                .Wash_Thk = Unit_Len.GetValFromForm(txtWashThk.Text, Units_Form, False)
                .Level_Thk = Unit_Len.GetValFromForm(txtLvlThk.Text, Units_Form, False)
                .Damping_Estimate = chkEst.Checked
            End With
            Me.Close()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub DampingPad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Without a pad, the text boxes and unit labels stay blank.
            If DampPad Is Nothing Then Exit Sub
            With DampPad
                ' A zero pad thickness counts as never set, so defaults are filled in: Elev_Max
                ' 150 gives level 0.25, 151 gives 0.375.
                If .Pad_Thk = 0 Then
                    .Pad_Thk = 1
                    .Wash_Thk = 1
                    If Elev_Max <= 150 Then
                        .Level_Thk = 0.25
                    Else
                        .Level_Thk = 0.375
                    End If
                End If
                txtPadThk.Text = Unit_Len.SendStrToForm(.Pad_Thk, Units_Form, False, False)
                txtWashThk.Text = Unit_Len.SendStrToForm(.Wash_Thk, Units_Form, False, False)
                txtLvlThk.Text = Unit_Len.SendStrToForm(.Level_Thk, Units_Form, False, False)
                ' Shows the criteria's Bs(1) value; OK never writes this box back.
                txtDamping.Text = Unit_None4.SendStrToForm(Damp_Criteria.Bs(1), Units_Form, False, False)
                chkEst.Checked = .Damping_Estimate
                PadUnit.Text = Unit_Len.UnitStr(Units_Form)
                WasherUnit.Text = Unit_Len.UnitStr(Units_Form)
                LevelThkUnit.Text = Unit_Len.UnitStr(Units_Form)
            End With
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

#End Region

#Region "Fixed Validation"

    Private Sub txtPadThk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPadThk.LostFocus

    End Sub

    Private Sub txtWashThk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWashThk.LostFocus

    End Sub

    Private Sub txtLvlThk_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLvlThk.LostFocus

    End Sub

#End Region

End Class
