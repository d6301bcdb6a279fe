' Edits the flare tip settings of a clsFlare object in a modal dialog. LaunchForm stores the
' flare, elevations and unit system, then calls ShowDialog. The Load handler copies the flare's
' values into the text boxes through the Unit_* converters and checks the option button for the
' flare type. Option changes call UpdateFlare to show or hide fields. OK writes every field back
' into Flare and may raise the shared IsDataChanged flag, while Cancel closes without writing.
Imports Tracker_Module
Imports Module_Main
Imports MecaLibrary.MecaUnits

Public Class frmFlareTip
    ''' <summary>
    ''' Unit system key passed to every Unit_* call for labels and conversions; LaunchForm must set
    ''' it before ShowDialog because the Load handler reads it.
    ''' </summary>
    Private _Units_Form As String

    Public Property Units_Form() As String
        Get
            Units_Form = _Units_Form
        End Get
        Set(ByVal value As String)
            _Units_Form = value
        End Set
    End Property

    ''' <summary>
    ''' The object being edited: the Load handler reads from it and OK_Click writes into it. If it
    ''' is Nothing, the first access in the Load handler throws and the error is shown through
    ''' frmCustomMessage.
    ''' </summary>
    Private _Flare As clsFlare

    Public Property Flare() As clsFlare
        Get
            Flare = _Flare
        End Get
        Set(ByVal value As clsFlare)
            _Flare = value
        End Set
    End Property


    Private _Elev_Max As Double

    Public Property Elev_Max() As Double
        Get
            Elev_Max = _Elev_Max
        End Get
        Set(ByVal value As Double)
            _Elev_Max = value
        End Set
    End Property

    Private _Elev_Min As Double

    Public Property Elev_Min() As Double
        Get
            Elev_Min = _Elev_Min
        End Get
        Set(ByVal value As Double)
            _Elev_Min = value
        End Set
    End Property

    Private _Elev_Adj As Double

    Public Property Elev_Adj() As Double
        Get
            Elev_Adj = _Elev_Adj
        End Get
        Set(ByVal value As Double)
            _Elev_Adj = value
        End Set
    End Property

    ''' <summary>
    ''' Snapshot of the control values taken at the end of loading; OK_Click asks it whether
    ''' anything changed since then.
    ''' </summary>
    Private _ControlTracker As FormControlTracker

    ''' <summary>
    ''' Set to True only by the Cancel button, so after ShowDialog returns the caller can tell a
    ''' cancelled edit from one that went through OK.
    ''' </summary>
    Public Cancel As Boolean = False

    ''' <summary>
    ''' Closes without touching Flare, so the object keeps the values it had when the dialog opened.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Cancel = True
        Me.Close()
    End Sub

    Private Sub frmFlareTip_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        'This form loads flare tip settings...
        Try
            Dim DecPlacesUSCUOM As Short
            Dim DecPlacesUSCUFT As Short
            With Flare
                ' Any type other than SINGLE or MULTI, such as an empty string, is rewritten to
                ' NONE, so exactly one option button gets checked below.
                If .Type <> "SINGLE" And .Type <> "MULTI" Then
                    .Type = "NONE"
                End If
                If .Type = "NONE" Then
                    optNone.Checked = True
                ElseIf .Type = "SINGLE" Then
                    OptSingle.Checked = True
                ElseIf .Type = "MULTI" Then
                    OptMulti.Checked = True
                End If
                ' Setting Checked raises CheckedChanged only when the state actually changes, so
                ' this explicit call covers a button that was already checked and fired no event.
                Call UpdateFlare()

                Dim tempstring As String
                ' One length unit string serves all four length labels; area and force get their
                ' own unit strings.
                tempstring = Unit_Len.UnitStr(Units_Form)

                lblLen1.Text = tempstring 'Units_Form come in as USCUFT or USCUOM so use this as opposed to sending to form 
                lblLen2.Text = tempstring
                lblLen3.Text = tempstring
                lblLen4.Text = tempstring
                lblArea.Text = Unit_Len_2.UnitStr(Units_Form)
                lblForce.Text = Unit_Wt.UnitStr(Units_Form)

                If (UCase(Units_Form)) = "ENGLISH" Then
                    DecPlacesUSCUOM = 3
                    DecPlacesUSCUFT = 3
                Else
                    DecPlacesUSCUOM = 4
                    DecPlacesUSCUFT = 1

                End If

                DecPlacesUSCUOM = 3


                ' Each SendStrToForm turns a stored value into display text for Units_Form;
                ' OK_Click reverses this with the matching GetValFromForm.
                txtLen.Text = Unit_Len.SendStrToForm(.Length, Units_Form, False, False)
                txtPilots.Text = Unit_Integer.SendStrToForm(.Pilots, Units_Form, False, False)

                txtOD.Text = Unit_Len.SendStrToForm(.Barrel_OD, Units_Form, False, False)
                txtBarrel.Text = Unit_Len.SendStrToForm(.Barrel_Len, Units_Form, False, False)
                txtMPDia.Text = Unit_Len.SendStrToForm(.Multi_Point_OD, Units_Form, False, False)
                txtMPNum.Text = Unit_Integer.SendStrToForm(.Multi_Point_Num, Units_Form, False, False)
                txtAddl.Text = Unit_WindArea.SendStrToForm(.Addl_Area, Units_Form, False, False)
                txtWt.Text = Unit_Wt.SendStrToForm(.Wt, Units_Form, False, False)
            End With

            ' The snapshot is taken only when no change is already pending. OK_Click consults the
            ' tracker only while IsDataChanged is still False.
            If Not IsDataChanged Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK.Click
        Try
            With Me.Flare
                ' The Else branch covers OptMulti, because the three buttons leave exactly one
                ' checked.
                If optNone.Checked Then
                    .Type = "NONE"
                ElseIf OptSingle.Checked Then
                    .Type = "SINGLE"
                Else
                    .Type = "MULTI"
                End If
                ' All fields are written into Flare before the weight check, so a rejected OK
                ' still leaves the new entries in the object while the form stays open.
                .Length = Unit_Len.GetValFromForm(txtLen.Text, Units_Form, False)
                ' Val reads leading digits and returns 0 for non-numeric text, so "3abc" gives 3
                ' and "abc" gives 0.
                .Pilots = Val(txtPilots.Text)
                .Barrel_OD = Unit_Len.GetValFromForm(txtOD.Text, Units_Form, False)
                .Barrel_Len = Unit_Len.GetValFromForm(txtBarrel.Text, Units_Form, False)
                .Multi_Point_OD = Unit_Len.GetValFromForm(txtMPDia.Text, Units_Form, False)
                .Multi_Point_Num = Unit_Integer.GetValFromForm(txtMPNum.Text, Units_Form, False)
                .Addl_Area = Unit_WindArea.GetValFromForm(txtAddl.Text, Units_Form, False)
                .Wt = Unit_Wt.GetValFromForm(txtWt.Text, Units_Form, False)

                ' Weight is required only when a tip exists. For example, SINGLE with weight 0
                ' shows the message and keeps the dialog open, while NONE with weight 0 passes.
                If .Wt <= 0.0# And .Type <> "NONE" Then
                    MessageBox.Show("There must be a weight entered for the flare tip")
                    Exit Sub
                End If
            End With

            ' The rest of the handler still runs after Close, so the dirty check below happens
            ' once the dialog is already closing.
            Me.Close()

            ' This only ever raises the shared flag and never clears it, so an earlier pending
            ' change is kept.
            If IsDataChanged = False Then
                If _ControlTracker.IsDirty Then
                    IsDataChanged = True
                End If
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub OptMulti_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptMulti.CheckedChanged
        Try
            ' Switching buttons fires CheckedChanged on both the old and the new button. Testing
            ' Checked makes UpdateFlare run once, for the newly selected one. eventSender is an
            ' Object, so Checked is resolved at run time.
            If eventSender.Checked Then
                Call UpdateFlare()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub optNone_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNone.CheckedChanged
        Try
            If eventSender.Checked Then
                Call UpdateFlare()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub OptSingle_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptSingle.CheckedChanged
        Try
            If eventSender.Checked Then
                Call UpdateFlare()

            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub txtLen_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLen.LostFocus
    End Sub

    Private Sub txtPilots_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPilots.LostFocus
    End Sub

    Private Sub txtOD_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOD.LostFocus
    End Sub

    Private Sub txtBarrel_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBarrel.LostFocus
    End Sub

    Private Sub txtMPNum_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMPNum.LostFocus
    End Sub

    Private Sub txtAddl_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddl.LostFocus
    End Sub

    Private Sub txtWt_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWt.LostFocus
    End Sub

    Private Sub txtMPDia_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMPDia.LostFocus
    End Sub

    ''' <summary>
    ''' The parameter _Flare shadows the private field of the same name, so the field is reached
    ''' through Me.Flare. Every value is stored before ShowDialog, which blocks until the dialog
    ''' closes.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Flare As clsFlare,
                          ByVal _ElevMax As Double,
                          ByVal _ElevMin As Double,
                          ByVal _ElevAdj As Double,
                          ByVal _Units As String)
        Units_Form = _Units
        Me.Flare = _Flare
        Me.Elev_Max = _ElevMax
        Me.Elev_Min = _ElevMin
        Me.Elev_Adj = _ElevAdj
        Me.ShowDialog()

    End Sub

    ''' <summary>
    ''' NONE hides every field, SINGLE shows length, pilots, OD and weight, and MULTI adds barrel
    ''' length, the multi-point diameter and count, and the picture. Hidden controls keep their
    ''' text, so OK_Click saves every field whatever the type, including the additional area, which
    ''' no branch shows.
    ''' </summary>
    Private Sub UpdateFlare()
        If optNone.Checked Then
            PictureBox1.Visible = False
            lblFlareLen.Visible = False
            txtLen.Visible = False
            lblLen1.Visible = False
            lblPilots.Visible = False
            txtPilots.Visible = False
            lblOD.Visible = False
            txtOD.Visible = False
            lblLen2.Visible = False
            lblBarrel.Visible = False
            txtBarrel.Visible = False
            lblLen3.Visible = False
            lblMPDia.Visible = False
            txtMPDia.Visible = False
            lblLen4.Visible = False
            lblMPNum.Visible = False
            txtMPNum.Visible = False
            lblAddl.Visible = False
            txtAddl.Visible = False
            lblArea.Visible = False
            lblWt.Visible = False
            txtWt.Visible = False
            lblForce.Visible = False
        ElseIf OptSingle.Checked Then
            PictureBox1.Visible = False
            lblFlareLen.Visible = True
            txtLen.Visible = True
            lblLen1.Visible = True
            lblPilots.Visible = True
            txtPilots.Visible = True
            lblOD.Visible = True
            txtOD.Visible = True
            lblLen2.Visible = True
            lblBarrel.Visible = False
            txtBarrel.Visible = False
            lblLen3.Visible = False
            lblMPDia.Visible = False
            txtMPDia.Visible = False
            lblLen4.Visible = False
            lblMPNum.Visible = False
            txtMPNum.Visible = False
            lblAddl.Visible = False
            txtAddl.Visible = False
            lblArea.Visible = False
            lblWt.Visible = True
            txtWt.Visible = True
            lblForce.Visible = True
        ElseIf OptMulti.Checked Then
            PictureBox1.Visible = True
            lblFlareLen.Visible = True
            txtLen.Visible = True
            lblLen1.Visible = True
            lblPilots.Visible = True
            txtPilots.Visible = True
            lblOD.Visible = True
            txtOD.Visible = True
            lblLen2.Visible = True
            lblBarrel.Visible = True
            txtBarrel.Visible = True
            lblLen3.Visible = True
            lblMPDia.Visible = True
            txtMPDia.Visible = True
            lblLen4.Visible = True
            lblMPNum.Visible = True
            txtMPNum.Visible = True
            lblAddl.Visible = False
            txtAddl.Visible = False
            lblArea.Visible = False
            lblWt.Visible = True
            txtWt.Visible = True
            lblForce.Visible = True
        End If
    End Sub

End Class
