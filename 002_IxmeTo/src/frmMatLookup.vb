' Shows a modal dialog where the user picks a material specification and a hot and a cold
' temperature, looks up the material's properties at each temperature, and stores the accepted
' values in a material object. The caller uses Launch_Form, which sets the unit system, seeds the
' temperatures, binds the specification list from the materials XML file, sets the starting
' specification and then blocks on ShowDialog. Load, temperature edits and specification changes
' all call RefreshScrn, which refills the property boxes in the form's unit system. OK parses
' every box back through the unit converters into StackMatl. Cancel sets Abort, which Launch_Form
' passes back once the dialog has closed.
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.Meca_Material
Imports System.Text.RegularExpressions
Public Class frmMatLookup
    Dim MaterialFilePath As String = ""
    Dim dsXML As DataSet
    Dim dtMaterial As DataTable
    Dim Status As Boolean
    Dim objRetrieveMaterialProperties As MecaLibrary.Meca_Material.RetrieveMaterialProperties
    ''' <summary>
    ''' Material object that OK_Click fills. Launch_Form replaces it with the object the caller
    ''' passes in.
    ''' </summary>
    Dim StackMatl As New Riser_Material.clsRisMatl
    ''' <summary>
    ''' Set only by Cancel. Closing the window any other way leaves it at its current value, which
    ''' is False on first use.
    ''' </summary>
    Dim Abort As Boolean
    Dim Units_Form As String
    Dim ValidateFlag As Boolean = False

    ''' <summary>
    ''' Only used to run SyncMaterials when the materials file is missing.
    ''' </summary>
    Dim objMaterial As New frmMaterial

    Public Sub Launch_Form(ByVal _Initial_Matl As String, ByVal _Initial_TempHot As Double,
                           ByVal _Initial_TempCold As Double, ByRef _StackMatl As Riser_Material.clsRisMatl, ByRef _Abort As Boolean, ByVal _Units As String)

        ' Must be set first, because the temperature assignments below raise TextChanged, and that
        ' runs RefreshScrn with this unit system before the form has loaded.
        Units_Form = _Units

        ' Both temperatures being zero counts as "not supplied" and gives 70/32 for ENGLISH and
        ' 20/0 otherwise, so a caller can't open the form on a real 0/0 pair. Str keeps a leading
        ' space for non-negative values, e.g. Str(100) gives " 100".
        If (_Initial_TempHot = 0 And _Initial_TempCold = 0) Then
            If Units_Form = "ENGLISH" Then
                txtTempHot.Text = "70"
                txtTempCold.Text = "32"
            Else
                txtTempHot.Text = "20"
                txtTempCold.Text = "0"
            End If
        Else
            txtTempHot.Text = Str(_Initial_TempHot)
            txtTempCold.Text = Str(_Initial_TempCold)
        End If
        StackMatl = _StackMatl
        ' Binding leaves the placeholder "Select Material Specification" in the combo, so the
        ' initial specification has to be written after it, not before.
        BindMaterialSpecification()
        ' In VB a Nothing string compares equal to "", so both tests pick the same case and fall
        ' back to A-36.
        If _Initial_Matl = "" Or _Initial_Matl = Nothing Then
            cbMaterialSpecification.Text = "A-36"
        Else
            cbMaterialSpecification.Text = _Initial_Matl
        End If
        ' ShowDialog blocks until the form closes, so _Abort only gets the final Abort value after
        ' the user has finished.
        Me.ShowDialog()
        _Abort = Abort
    End Sub

    Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cancel.Click
        Abort = True
        Me.Close()
    End Sub

    Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK.Click
        ' If any conversion throws, the message is shown and the dialog stays open. Fields
        ' assigned before the failing one have already been changed on StackMatl.
        Try
            With StackMatl
                .Spec = cbMaterialSpecification.Text
                .Hot_Temp = Unit_Temperature.GetValFromForm(txtTempHot.Text, Units_Form, False)
                .Hot_Fy = Unit_Stress.GetValFromForm(txtYieldHot.Text, Units_Form, False)
                .Hot_E = Unit_Stress.GetValFromForm(txtEModHot.Text, Units_Form, False)
                .Hot_Allow = Unit_Stress.GetValFromForm(txtAllowHot.Text, Units_Form, False)
                .Hot_Alpha = Unit_Exp.GetValFromForm(txtAlphaHot.Text, Units_Form, False)
                .Hot_Tensile = Unit_Stress.GetValFromForm(txtUTensileHot.Text, Units_Form, False)
                .Cold_Temp = Unit_Temperature.GetValFromForm(txtTempCold.Text, Units_Form, False)
                .Cold_Fy = Unit_Stress.GetValFromForm(txtYieldCold.Text, Units_Form, False)
                .Cold_E = Unit_Stress.GetValFromForm(txtEModCold.Text, Units_Form, False)
                .Cold_Allow = Unit_Stress.GetValFromForm(txtAllowCold.Text, Units_Form, False)
                .Cold_Alpha = Unit_Exp.GetValFromForm(txtAlphaCold.Text, Units_Form, False)
                .Density = Unit_Density.GetValFromForm(txtDens.Text, Units_Form, False)
                .Cold_Tensile = Unit_Stress.GetValFromForm(txtUTensileCold.Text, Units_Form, False)
            End With
            Me.Close()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub MatLookup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' Stress, modulus, allowable and tensile all share the stress unit label. Temperature,
            ' expansion and density each have their own.
            lblTemp.Text = Unit_Temperature.UnitStr(Units_Form)
            lblFy.Text = Unit_Stress.UnitStr(Units_Form)
            lblE.Text = Unit_Stress.UnitStr(Units_Form)
            lblExp.Text = Unit_Exp.UnitStr(Units_Form)
            lblDens.Text = Unit_Density.UnitStr(Units_Form)
            lblAllow.Text = Unit_Stress.UnitStr(Units_Form)
            lblTensil.Text = Unit_Stress.UnitStr(Units_Form)
            RefreshScrn()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub Max_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTempHot.TextChanged
        Try
            RefreshScrn()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub Min_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtTempCold.TextChanged
        Try
            RefreshScrn()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub StackMatl_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cbMaterialSpecification.SelectedIndexChanged
        Try
            RefreshScrn()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' RefreshScrn runs before the pressed key reaches the combo text, so the lookup uses the text
    ''' without the new character. The key is then written back unchanged and is only swallowed when
    ''' it is the null character.
    ''' </summary>
    Private Sub StackMatl_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cbMaterialSpecification.KeyPress
        Try
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            RefreshScrn()
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub BindMaterialSpecification()
        Try
            ' When the file does not exist, a new frmMaterial runs SyncMaterials before the read
            ' below.
            MaterialFilePath = frmMaterial.MaterialFilePath

            If Not (System.IO.File.Exists(MaterialFilePath)) Then
                objMaterial = New frmMaterial
                objMaterial.SyncMaterials()
            End If


            dsXML = New DataSet()
            dsXML.ReadXml(MaterialFilePath)
            ' Works on a copy of the table, so the sort and filter set on its view do not touch
            ' dsXML.
            dtMaterial = dsXML.Tables("MaterialSpecification").Copy()
            dtMaterial.DefaultView.RowFilter = Nothing
            ' The old data source is cleared before the view is rebound, so the combo is bound to
            ' exactly one view at a time.
            cbMaterialSpecification.DataSource = Nothing
            dtMaterial.DefaultView.Sort = "MaterialValue ASC"

            cbMaterialSpecification.DataSource = dtMaterial.DefaultView
            cbMaterialSpecification.DisplayMember = "MaterialValue"
            cbMaterialSpecification.ValueMember = "MaterialSpecification_Id"
            ' No row is selected after binding. The placeholder text stays in place until
            ' Launch_Form or the user replaces it.
            cbMaterialSpecification.SelectedIndex = -1
            cbMaterialSpecification.Text = "Select Material Specification"

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Builds one lookup at the hot temperature and one at the cold temperature, both for the
    ''' specification text currently in the combo. Density is only taken from the hot lookup.
    ''' </summary>
    Private Sub RefreshScrn()
        Try
            Dim _MatlVal As String = Me.cbMaterialSpecification.Text
            Dim _HotTemp As Double = Unit_Temperature.GetValFromForm(Me.txtTempHot.Text, Units_Form, False)
            Dim _ColdTemp As Double = Unit_Temperature.GetValFromForm(Me.txtTempCold.Text, Units_Form, False)

            ' A True result means the combo was empty and has just been set to A-36. In that case
            ' the hot lookup is skipped, the second check below then passes, and only the cold
            ' values are refreshed on that call.
            If cbMaterialSpecification_TextValidation() = False Then
                objRetrieveMaterialProperties = New RetrieveMaterialProperties(Me.cbMaterialSpecification.Text, _HotTemp, Convert.ToDouble("1"))
                With objRetrieveMaterialProperties
                    ' Yield, modulus, allowable and tensile are multiplied by 1000 before unit
                    ' conversion, e.g. a YieldStress of 36 is passed as 36000. Alpha and density
                    ' pass through unscaled.
                    Me.txtYieldHot.Text = Unit_Stress.SendStrToForm(.YieldStress * 1000, Units_Form, False, False)
                    Me.txtEModHot.Text = Unit_Stress.SendStrToForm(.ModulusOfElasticity * 1000, Units_Form, False, False)
                    Me.txtAllowHot.Text = Unit_Stress.SendStrToForm(.Allow * 1000, Units_Form, False, False)
                    Me.txtAlphaHot.Text = Unit_Exp.SendStrToForm(.Alpha, Units_Form, False, False)
                    Me.txtDens.Text = Unit_Density.SendStrToForm(.Density, Units_Form, False, False)
                    Me.txtUTensileHot.Text = Unit_Stress.SendStrToForm(.Tensile * 1000, Units_Form, False, False)
                End With

            End If
            If cbMaterialSpecification_TextValidation() = False Then
                objRetrieveMaterialProperties = New RetrieveMaterialProperties(Me.cbMaterialSpecification.Text, _ColdTemp, Convert.ToDouble("1"))

                With objRetrieveMaterialProperties
                    Me.txtYieldCold.Text = Unit_Stress.SendStrToForm(.YieldStress * 1000, Units_Form, False, False)
                    Me.txtEModCold.Text = Unit_Stress.SendStrToForm(.ModulusOfElasticity * 1000, Units_Form, False, False)
                    Me.txtAllowCold.Text = Unit_Stress.SendStrToForm(.Allow * 1000, Units_Form, False, False)
                    Me.txtAlphaCold.Text = Unit_Exp.SendStrToForm(.Alpha, Units_Form, False, False)
                    Me.txtUTensileCold.Text = Unit_Stress.SendStrToForm(.Tensile * 1000, Units_Form, False, False)
                End With

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the combo text was empty, after putting A-36 in its place and
    ''' focusing it. Otherwise it returns False and leaves the text alone.
    ''' </summary>
    Private Function cbMaterialSpecification_TextValidation() As Boolean
        Try
            If Me.cbMaterialSpecification.Text.Equals(String.Empty) Then
                Me.cbMaterialSpecification.Text = "A-36"
                Me.cbMaterialSpecification.Focus()
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function txtTempHot_TextValidation() As Boolean
        Try
            ' The pattern is a single character class, so it matches when any character falls
            ' outside digits and the literal set * . { 0 , 1 } + $. For example "12a" matches on
            ' "a" and returns True, and an empty box returns False.
            If Regex.IsMatch(txtTempHot.Text.ToString.Trim(), "[^\d*\.{0,1}\d+$]") Then
                If Units_Form = "ENGLISH" Then
                Else
                End If
                Me.txtTempHot.Focus()
                Me.txtTempHot.SelectionStart = 0
                ' Selects from the start up to, but not including, the last character.
                Me.txtTempHot.SelectionLength = Me.txtTempHot.TextLength - 1
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function txtTempCold_TextValidation() As Boolean
        Try
            ' Same single-character-class test as the hot temperature. A True result focuses and
            ' selects the cold box.
            If Regex.IsMatch(txtTempCold.Text.ToString.Trim(), "[^\d*\.{0,1}\d+$]") Then
                If Units_Form = "ENGLISH" Then
                Else
                End If
                Me.txtTempCold.Focus()
                Me.txtTempCold.SelectionStart = 0
                Me.txtTempCold.SelectionLength = Me.txtTempCold.TextLength - 1
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Opens the material database editor modally. Nothing here rebinds the combo, so the list
    ''' stays as it was loaded by Launch_Form.
    ''' </summary>
    Private Sub btnMaterialDatabase_Click(sender As Object, e As EventArgs) Handles btnMaterialDatabase.Click
        Try
            Dim _MaterialForm As New frmMaterial
            _MaterialForm.ShowDialog()

            _MaterialForm = Nothing
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub txtTempCold_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTempCold.KeyPress
        Try
            ' Accepts digits, one decimal point and one minus sign, and suppresses every other
            ' key. With "-1.5" in the box, a further "." or "-" is swallowed. The minus sign is
            ' not limited to the first position.
            If Asc(e.KeyChar) = 46 Then ' " . " Decimal
                ' allow only 1 decimal
                If txtTempCold.Text.IndexOf(".") > -1 Then e.Handled = True
            ElseIf Asc(e.KeyChar) = 45 Then ' " - " Minus Sign
                ' allow only 1 minus sign
                If txtTempCold.Text.IndexOf("-") > -1 Then e.Handled = True
            Else
                If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
            End If

            ' Backspace has code 8, below 48, so the branch above has already marked it handled.
            ' This step lets it through again.
            If Asc(e.KeyChar) = 8 Then ' " <- " Back space
                e.Handled = False
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Same key filter as txtTempCold_KeyPress, applied to the hot temperature box.
    ''' </summary>
    Private Sub txtTempHot_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTempHot.KeyPress
        Try
            If Asc(e.KeyChar) = 46 Then ' " . " Decimal
                ' allow only 1 decimal
                If txtTempHot.Text.IndexOf(".") > -1 Then e.Handled = True
            ElseIf Asc(e.KeyChar) = 45 Then ' " - " Minus Sign
                ' allow only 1 minus sign
                If txtTempHot.Text.IndexOf("-") > -1 Then e.Handled = True
            Else
                If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.Handled = True
            End If

            ' Re-allows backspace, which the digit-range test above suppresses.
            If Asc(e.KeyChar) = 8 Then ' " <- " Back space
                e.Handled = False
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
End Class
