' Fills and refreshes the baseplate editing form from the shared Baseplate object. On load the
' type list is built, every tab page is disabled, and SetControls copies the stored values into
' the text boxes of each type's tab, filling any zero or empty value with a default. Choosing an
' entry in cmbBaseplateTypes sets BaseplateType, enables the general page and only that type's
' page, and calls RefreshBP to relabel the units. The shared flags IsLoading, IsOkClick,
' BPInitialize, IsGeneralTrue and PreviousSelectedItem keep the selection handler from running at
' the wrong time or repeating work. ChangeGraphics swaps the gusset and chair pictures to match
' the chosen radio buttons.
Option Strict On
Option Explicit On
Imports MecaLibrary

Partial Public Class frmBaseplate
    Inherits System.Windows.Forms.Form

''' <summary>
''' The second gusset picture depends on whether the one-gusset SPWG option is checked. The first
''' gusset picture and both chair pictures get the same images in either branch. Stretch layout is
''' applied again on each call so the images fill their boxes.
''' </summary>
Private Sub ChangeGraphics()
 Try
      If rbOptGus1SPWG.Checked = True Then
        Pic2Gus1.BackgroundImage = My.Resources.Pic1GusImage
        Pic2Gus2.BackgroundImage = My.Resources.Pic2Gus1Image
      Else
        Pic2Gus1.BackgroundImage = My.Resources.Pic1GusImage
        Pic2Gus2.BackgroundImage = My.Resources.Pic2Gus2Image
      End If

      If rbOptGus1CTP.Checked = True Then
        Pic2Chair1.BackgroundImage = My.Resources.Pic1ChairImage
        Pic2Chair2.BackgroundImage = My.Resources.Pic2Chair2Image
      Else
        Pic2Chair1.BackgroundImage = My.Resources.Pic1ChairImage
        Pic2Chair2.BackgroundImage = My.Resources.Pic2Chair2Image
      End If

      Pic2Gus1.BackgroundImageLayout = ImageLayout.Stretch
      Pic2Gus2.BackgroundImageLayout = ImageLayout.Stretch
      Pic2Chair1.BackgroundImageLayout = ImageLayout.Stretch
      Pic2Chair2.BackgroundImageLayout = ImageLayout.Stretch
 Catch ex As Exception
      Throw (ex)
 End Try
End Sub

''' <summary>
''' Copies Baseplate into the form and writes defaults back into Baseplate for any field left at
''' zero or empty, so the object and the boxes agree afterwards. BPInitialize is raised while this
''' runs. When Baseplate is Nothing, nothing happens after LoadNumberOfBolt.
''' </summary>
Public Sub SetControls()
Try
BPInitialize = True
      LoadNumberOfBolt()

     If Not Baseplate Is Nothing Then
        With Baseplate
          ' Setting SelectedItem raises cmbBaseplateTypes_SelectedValueChanged, which sets
          ' BaseplateType. The load handler clears IsLoading before calling here so that the
          ' handler does this, and the BaseplateType check below depends on it. A stored type that
          ' is not in the list falls back to the chair continuous plates entry.
          If IsComboListValidValue(cmbBaseplateTypes, .Type) Then
            'If the combobox part number value is valid
            cmbBaseplateTypes.SelectedItem = .Type
          Else
            cmbBaseplateTypes.SelectedItem = "Chair Continuous Plates"
          End If
       If Not BaseplateType Is Nothing Then
            txtDbolt.Text = Unit_Len.SendStrToForm(.Dbolt, Units_Form, False, False)
        txtDbh.Text = Unit_Len.SendStrToForm(.Dbh, Units_Form, False, False)

        ' The bolt material name and its stress are reset together. An empty name or a zero stress
        ' both give A-307 Gr. C at 58000, so a name is never left paired with a zero stress.
        If Len(.Bolt_Matl) = 0 Then
          .Bolt_Matl = "A-307 Gr. C"
          .Fbolt = 58000.0#
        End If
        If .Fbolt = 0 Then
          .Fbolt = 58000.0#
          .Bolt_Matl = "A-307 Gr. C"
        End If
        ' A zero bolt count becomes 4 before it is shown in comboN.
        If .NBolt = 0 Then .NBolt = 4
        comboN.Text = .NBolt.ToString()
        txtBoltMatl.Text = .Bolt_Matl
        txtFt.Text = Unit_Stress.SendStrToForm(.Fbolt, Units_Form, False, False).ToString()

        ' Stored temperatures are shown unchanged for ENGLISH and converted otherwise. For
        ' example, a stored 70 gives (70 - 32) * 5 / 9 = 21.1 in the box.
        If Units_Form = "ENGLISH" Then
          txtTempC.Text = FmtStr(CType(.TempC, Single), 3, 1)
          txtTempH.Text = FmtStr(CType(.TempH, Single), 3, 1)
        Else
          txtTempC.Text = FmtStr(CType((.TempC - 32.0#) * 5 / 9, Single), 3, 1)
          txtTempH.Text = FmtStr(CType((.TempH - 32.0#) * 5 / 9, Single), 3, 1)
        End If
            Dim MTL As Riser_Material.clsRisMatl
            Dim X As Single

        ' If the material name is empty or the cold yield is zero, all material properties are
        ' taken from the last entry of RisMatls. When RisMatls.Count is 0, X is -1 and the A-36
        ' defaults are written instead.
        If Len(.Material) = 0 Or .Fyc = 0 Then
          X = RisMatls.Count - 1
          If X >= 0 Then
            MTL = CType(RisMatls.Item(CInt(X)), Riser_Material.clsRisMatl)
            .Material = MTL.Spec
            .Fyc = MTL.Cold_Fy
            .Fyh = MTL.Hot_Fy
            .Ec = MTL.Cold_E
            .Eh = MTL.Hot_E
            .Density = MTL.Density
            .TempC = MTL.Cold_Temp
            .TempH = MTL.Hot_Temp
          Else
            .Material = "A-36"
            .TempC = 70.0#
            .TempH = 70.0#
            .Fyc = 36000.0#
            .Fyh = 36000.0#
            .Ec = 2.93E+07
            .Eh = 2.93E+07
            .Density = 490.0#
          End If
        End If

        txtBPMatl.Text = .Material
        txtFyC.Text = Unit_Stress.SendStrToForm(.Fyc, Units_Form, False, False)
        txtFyH.Text = Unit_Stress.SendStrToForm(.Fyh, Units_Form, False, False)
        txtEc.Text = Unit_Stress.SendStrToForm(.Ec, Units_Form, False, False)
        txtEh.Text = Unit_Stress.SendStrToForm(.Eh, Units_Form, False, False)
        txtDens.Text = Unit_Density.SendStrToForm(.Density, Units_Form, False, False)

        ' A zero Poisson ratio is replaced by 0.3 and stored back before display.
        If .u = 0 Then .u = 0.3
        txtPois.Text = .u.ToString()

        ' Zero concrete modulus and concrete stress get the defaults 3000000 and 1000, which are
        ' kept on Baseplate.
        If .Econc = 0 Then .Econc = 3000000.0#
        If .Fc = 0 Then .Fc = 1000.0#
        txtEconc.Text = Unit_Stress.SendStrToForm(.Econc, Units_Form, False, False)
        txtFc.Text = Unit_Stress.SendStrToForm(.Fc, Units_Form, False, False)
        txtCA.Text = Unit_Len.SendStrToForm(.CA, Units_Form, False, False)
        ' A zero spacing becomes 8. Unlike the other fields, spacing is shown through Str with no
        ' unit conversion, so a positive value carries Str's leading space.
        If .Spacing = 0 Then .Spacing = 8.0#
        txtBoltSpacing.Text = Str(.Spacing)

        ' Only one of the two tension options is checked: a False TensionSTS selects optBrownell.
        If .TensionSTS = True Then
          optSTS.Checked = True
        Else
          optBrownell.Checked = True
        End If

        ' OD, ID, BCD and Tb are common to all types. They are copied into each of the four type
        ' tabs, so whichever tab gets enabled already shows them.
        txtDoSPNG.Text = Unit_Len.SendStrToForm(.OD, Units_Form, False, False)
        txtDiSPNG.Text = Unit_Len.SendStrToForm(.ID, Units_Form, False, False)
        txtDbcSPNG.Text = Unit_Len.SendStrToForm(.BCD, Units_Form, False, False)
        txtTbSPNG.Text = Unit_Len.SendStrToForm(.Tb, Units_Form, False, False)

        txtDoSPWG.Text = Unit_Len.SendStrToForm(.OD, Units_Form, False, False)
        txtDbcSPWG.Text = Unit_Len.SendStrToForm(.BCD, Units_Form, False, False)
        txtDiSPWG.Text = Unit_Len.SendStrToForm(.ID, Units_Form, False, False)
        txtTbSPWG.Text = Unit_Len.SendStrToForm(.Tb, Units_Form, False, False)

        txtDoCTP.Text = Unit_Len.SendStrToForm(.OD, Units_Form, False, False)
        txtDbcCTP.Text = Unit_Len.SendStrToForm(.BCD, Units_Form, False, False)
        txtDiCTP.Text = Unit_Len.SendStrToForm(.ID, Units_Form, False, False)
        txtTbCTP.Text = Unit_Len.SendStrToForm(.Tb, Units_Form, False, False)

        txtDoSTP.Text = Unit_Len.SendStrToForm(.OD, Units_Form, False, False)
        txtDbcSTP.Text = Unit_Len.SendStrToForm(.BCD, Units_Form, False, False)
        txtDiSTP.Text = Unit_Len.SendStrToForm(.ID, Units_Form, False, False)
        txtTbSTP.Text = Unit_Len.SendStrToForm(.Tb, Units_Form, False, False)

      ' Fields specific to a type are filled only for the current BaseplateType. The None case
      ' fills nothing more and leaves the method.
      Select Case BaseplateType
        Case "None"
            Exit Sub
          Case "Single Baseplate"
            ' Each plate type gives a zero Fw the same default: 0.25 for ENGLISH and another fixed
            ' value otherwise. The default is stored back on Baseplate before it is shown.
            If .Fw = 0.0# Then
              If Units_Form = "ENGLISH" Then
                .Fw = 0.25
              Else
                .Fw = 0.2362204724409449D
              End If
            End If
            txtFwSPNG.Text = Unit_Len.SendStrToForm(.Fw, Units_Form, False, False)
            txtPwSPNG.Text = Unit_Len.SendStrToForm(.Pw, Units_Form, False, False)
            txtPlSPNG.Text = Unit_Len.SendStrToForm(.Pl, Units_Form, False, False)
            txtPdhSPNG.Text = Unit_Len.SendStrToForm(.Pdh, Units_Form, False, False)
            txtPtSPNG.Text = Unit_Len.SendStrToForm(.Pt, Units_Form, False, False)
          Case "Single Baseplate with Gussets"
            ' A zero gusset count becomes 2. A count of 1 checks the single-gusset option, and any
            ' other count checks the two-gusset option.
            If .Num_Gusset = 0 Then .Num_Gusset = 2
            If .Num_Gusset = 1 Then
          rbOptGus1SPWG.Checked = True
        Else
          rbOptGus2SPWG.Checked = True
        End If
        txtHgSPWG.Text = Unit_Len.SendStrToForm(.Hg, Units_Form, False, False)
        txtTgSPWG.Text = Unit_Len.SendStrToForm(.Tg, Units_Form, False, False)
        txtWgSPWG.Text = Unit_Len.SendStrToForm(.Wg, Units_Form, False, False)

            If .Fw = 0.0# Then
              If Units_Form = "ENGLISH" Then
                .Fw = 0.25
              Else
                .Fw = 0.2362204724409449D
              End If
            End If

            txtFwSPWG.Text = Unit_Len.SendStrToForm(.Fw, Units_Form, False, False)
            txtPwSPWG.Text = Unit_Len.SendStrToForm(.Pw, Units_Form, False, False)
            txtPlSPWG.Text = Unit_Len.SendStrToForm(.Pl, Units_Form, False, False)
            txtPdhSPWG.Text = Unit_Len.SendStrToForm(.Pdh, Units_Form, False, False)
            txtPtSPWG.Text = Unit_Len.SendStrToForm(.Pt, Units_Form, False, False)
          Case "Chair Continuous Plates"

            ' Gussets are handled the same way as for the gusset single plate, and Tt is also
            ' filled.
            If .Num_Gusset = 0 Then .Num_Gusset = 2
            If .Num_Gusset = 1 Then
          rbOptGus1CTP.Checked = True
        Else
          rbOptGus2CTP.Checked = True
        End If

            txtHgCTP.Text = Unit_Len.SendStrToForm(.Hg, Units_Form, False, False)
        txtTgCTP.Text = Unit_Len.SendStrToForm(.Tg, Units_Form, False, False)
        txtWgCTP.Text = Unit_Len.SendStrToForm(.Wg, Units_Form, False, False)
        txtTtCTP.Text = Unit_Len.SendStrToForm(.Tt, Units_Form, False, False)

        If .Fw = 0.0# Then
              If Units_Form = "ENGLISH" Then
            .Fw = 0.25
          Else
            .Fw = 0.2362204724409449D
          End If
        End If
        txtFwCTP.Text = Unit_Len.SendStrToForm(.Fw, Units_Form, False, False)
        txtPwCTP.Text = Unit_Len.SendStrToForm(.Pw, Units_Form, False, False)
        txtPlCTP.Text = Unit_Len.SendStrToForm(.Pl, Units_Form, False, False)
            txtPdhCTP.Text = Unit_Len.SendStrToForm(.Pdh, Units_Form, False, False)
            txtPtCTP.Text = Unit_Len.SendStrToForm(.Pt, Units_Form, False, False)
          ' The segmented chair has no gusset count options, but it fills At as well as Tt.
          Case "Chair Segmented Plate"
            txtHgSTP.Text = Unit_Len.SendStrToForm(.Hg, Units_Form, False, False)
        txtTgSTP.Text = Unit_Len.SendStrToForm(.Tg, Units_Form, False, False)
        txtWgSTP.Text = Unit_Len.SendStrToForm(.Wg, Units_Form, False, False)
        txtTtSTP.Text = Unit_Len.SendStrToForm(.Tt, Units_Form, False, False)
        txtAtSTP.Text = Unit_Len.SendStrToForm(.At, Units_Form, False, False)
        If .Fw = 0.0# Then
              If Units_Form = "ENGLISH" Then
            .Fw = 0.25
          Else
            .Fw = 0.2362204724409449D
          End If
        End If
        txtFwSTP.Text = Unit_Len.SendStrToForm(.Fw, Units_Form, False, False)
        txtPwSTP.Text = Unit_Len.SendStrToForm(.Pw, Units_Form, False, False)
        txtPlSTP.Text = Unit_Len.SendStrToForm(.Pl, Units_Form, False, False)
        txtPdhSTP.Text = Unit_Len.SendStrToForm(.Pdh, Units_Form, False, False)
            txtPtSTP.Text = Unit_Len.SendStrToForm(.Pt, Units_Form, False, False)
      End Select

          End If
        End With
      End If

BPInitialize = False
Catch ex As Exception
          Throw (ex)
        End Try
End Sub

''' <summary>
''' Rewrites the general unit labels for Units_Form, plus the labels on the tab of the selected type
''' only. Labels on the other tabs keep their old text until their type is chosen.
''' </summary>
Public Sub RefreshBP()

Try

      ' With nothing selected, the combo is set to None first, so the later SelectedItem.ToString
      ' calls have an item to read once the list holds None.
      If cmbBaseplateTypes.SelectedItem Is Nothing Then cmbBaseplateTypes.SelectedItem = "None"
      lblTemp.Text = "Temperature of Material (" + Unit_Temperature.UnitStr(Units_Form) + ")"
      lblFy.Text = "Yield Stress of Material (" + Unit_Stress.UnitStr(Units_Form) + ")"
      lblE.Text = "Modulus of Elasticity (" + Unit_Stress.UnitStr(Units_Form) + ")"
      lblDens.Text = "Density of Material (" + Unit_Density.UnitStr(Units_Form) + ")"
      lblCA.Text = "CA: Corrosion Allowance for Baseplate and Bolts (" + Unit_Len.UnitStr(Units_Form) + ")"
      'Bolt
      lblUnitDbolt.Text = Unit_Len.UnitStr(Units_Form)
      lblUnitDbh.Text = Unit_Len.UnitStr(Units_Form)
      lblUnitFu.Text = Unit_Stress.UnitStr(Units_Form)
      'Material
      lblUnitEc.Text = Unit_Stress.UnitStr(Units_Form)
      lblUnitFc.Text = Unit_Stress.UnitStr(Units_Form)


      If cmbBaseplateTypes.SelectedItem.ToString.Equals("Single Baseplate") Then
        'Option SPNG
        lblUnitDoSPNG.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitDbcSPNG.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitDiSPNG.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitTbSPNG.Text = Unit_Len.UnitStr(Units_Form)
        'Bolt and Riser
        lblUnitFwSPNG.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitPwSPNG.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitPlSPNG.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitPdhSPNG.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitPtSPNG.Text = Unit_Len.UnitStr(Units_Form)

      ElseIf cmbBaseplateTypes.SelectedItem.ToString.Equals("Single Baseplate with Gussets") Then
        'Option SPWG
        If rbOptGus1SPWG.Checked = True Then
          txtWgSPWG.Visible = False
          lblWgSPWG.Visible = False
          lblUnitWgSPWG.Visible = False
        Else
          txtWgSPWG.Visible = True
          lblWgSPWG.Visible = True
          lblUnitWgSPWG.Visible = True
        End If

        lblUnitHgSPWG.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitTgSPWG.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitWgSPWG.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitDoSPWG.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitDbcSPWG.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitDiSPWG.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitTbSPWG.Text = Unit_Len.UnitStr(Units_Form)
        'Bolt and Riser
        lblUnitFwSPWG.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitPwSPWG.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitPlSPWG.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitPdhSPWG.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitPtSPWG.Text = Unit_Len.UnitStr(Units_Form)
      ElseIf cmbBaseplateTypes.SelectedItem.ToString.Equals("Chair Continuous Plates") Then
        'Option CTP
        If rbOptGus1CTP.Checked = True Then
          txtWgCTP.Visible = False
          lblWgCTP.Visible = False
          lblUnitWgCTP.Visible = False
        Else
          txtWgCTP.Visible = True
          lblWgCTP.Visible = True
          lblUnitWgCTP.Visible = True
        End If
        'Chair
        lblUnitHgCTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitTgCTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitWgCTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitDoCTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitDbcCTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitDiCTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitTbCTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitTtCTP.Text = Unit_Len.UnitStr(Units_Form)
        'Bolt and Riser
        lblUnitFwCTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitPwCTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitPlCTP.Text = Unit_Len.UnitStr(Units_Form)
        lbUnitlPdhCTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitPtCTP.Text = Unit_Len.UnitStr(Units_Form)
      ElseIf cmbBaseplateTypes.SelectedItem.ToString.Equals("Chair Segmented Plate") Then
        'Option STP
        lblUnitHgSTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitTgSTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitWgSTP.Text = Unit_Len.UnitStr(Units_Form)

        lblUnitDoSTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitDbcSTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitDiSTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitTbSTP.Text = Unit_Len.UnitStr(Units_Form)

        lblUnitTtSTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitAtSTP.Text = Unit_Len.UnitStr(Units_Form)
        'Bolt and Riser
        lblUnitFwSTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitPwSTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitPlSTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitPdhSTP.Text = Unit_Len.UnitStr(Units_Form)
        lblUnitPtSTP.Text = Unit_Len.UnitStr(Units_Form)
      End If

Catch ex As Exception
          Throw (ex)
        End Try
End Sub

#Region " Constructor"

''' <summary>
''' Builds the type list, disables every tab page, then fills the form. The order matters: IsLoading
''' blocks the selection handler only while items are added, and it is cleared before SetControls,
''' so the selection made there goes through the handler and enables the right page.
''' </summary>
Private Sub frmBaseplateDesignDemoOne_Load(sender As Object, e As EventArgs) Handles MyBase.Load
  
Try
  
 IsLoading = True
      
      ' The order of the items fixes their indexes: index 3 is Chair Continuous Plates, which is
      ' used as the default below.
      cmbBaseplateTypes.Items.Add("None")
      cmbBaseplateTypes.Items.Add("Single Baseplate")
      cmbBaseplateTypes.Items.Add("Single Baseplate with Gussets")
      cmbBaseplateTypes.Items.Add("Chair Continuous Plates")
      cmbBaseplateTypes.Items.Add("Chair Segmented Plate")
      IsGeneralTrue = False

      EnablePage(tpGeneral, False)
      EnablePage(tpNone, False)
      EnablePage(tpSinglePlateNoGussets, False)
      EnablePage(tpSinglePlateWithGussets, False)
      EnablePage(tpAnchorBoltChairContinuousTopPlate, False)
      EnablePage(tpAnchorBoltChairSegmentedTopPlate, False)

      IsLoading = False

      tcBaseplateType.Appearance = TabAppearance.Normal

      SetControls()
    
      ' A Baseplate with no stored type gets the index 3 entry, and that type is written back onto
      ' Baseplate.
      If Baseplate.Type Is Nothing Then
        cmbBaseplateTypes.SelectedIndex = 3
              Baseplate.Type = cmbBaseplateTypes.SelectedItem.ToString
      End If

      ' Unit labels and pictures are refreshed last, after the selection and radio buttons have
      ' their final state.
      RefreshBP()
      ChangeGraphics()

      ' The control tracker is created only after every control is filled, and only when nothing
      ' is marked as changed, so the loaded values become its clean state.
      If IsDataChanged = False Then
        _ControlTracker = New FormControlTracker(Me)
        _ControlTracker.MarkAsClean()
      End If

    Catch ex As Exception
      ' Exceptions rethrown by SetControls, RefreshBP or ChangeGraphics end here and are shown in
      ' a message with the project name.
      frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
    End Try
End Sub
#End Region

''' <summary>
''' Runs only when the form is not loading and OK has not been clicked. For each type it enables the
''' general page once and enables only that type's page, disabling the rest. It records the choice
''' in BaseplateType and PreviousSelectedItem, then calls RefreshBP.
''' </summary>
Private Sub cmbBaseplateTypes_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbBaseplateTypes.SelectedValueChanged
  
    Try
      
      If IsLoading = False And IsOkClick = False Then
            ' When a previous choice exists, reselecting the same type exits early and skips both
            ' the page switching and RefreshBP. On the first call the current item is recorded and
            ' the switch goes ahead.
            If PreviousSelectedItem Is Nothing = False AndAlso PreviousSelectedItem.Equals("") = False Then
              If PreviousSelectedItem.Equals(cmbBaseplateTypes.SelectedItem.ToString) = True Then
                Exit Sub
              End If
            Else
              PreviousSelectedItem = cmbBaseplateTypes.SelectedItem.ToString
            End If

            If cmbBaseplateTypes.SelectedItem.ToString.Equals("None") = True Then
              BaseplateType = cmbBaseplateTypes.SelectedItem.ToString
              ' IsGeneralTrue tracks the state of the general page, so that page is enabled or
              ' disabled only when the state changes, not on every selection.
              If IsGeneralTrue Then
                EnablePage(tpGeneral, False)
                IsGeneralTrue = False
              End If
              ' The None page stays disabled for every choice, including None itself.
              EnablePage(tpNone, False)
              EnablePage(tpSinglePlateNoGussets, False)
              EnablePage(tpSinglePlateWithGussets, False)
              EnablePage(tpAnchorBoltChairContinuousTopPlate, False)
              EnablePage(tpAnchorBoltChairSegmentedTopPlate, False)
            ElseIf cmbBaseplateTypes.SelectedItem.ToString.Equals("Single Baseplate") = True Then
              BaseplateType = cmbBaseplateTypes.SelectedItem.ToString
              If IsGeneralTrue = False Then
                EnablePage(tpGeneral, True)
                IsGeneralTrue = True
              End If
              EnablePage(tpSinglePlateNoGussets, True)
              EnablePage(tpSinglePlateWithGussets, False)
              EnablePage(tpAnchorBoltChairContinuousTopPlate, False)
              EnablePage(tpAnchorBoltChairSegmentedTopPlate, False)
            ElseIf cmbBaseplateTypes.SelectedItem.ToString.Equals("Single Baseplate with Gussets") = True Then
              BaseplateType = cmbBaseplateTypes.SelectedItem.ToString
              If IsGeneralTrue = False Then
                EnablePage(tpGeneral, True)
                IsGeneralTrue = True
              End If
              EnablePage(tpSinglePlateNoGussets, False)
              EnablePage(tpSinglePlateWithGussets, True)
              EnablePage(tpAnchorBoltChairContinuousTopPlate, False)
              EnablePage(tpAnchorBoltChairSegmentedTopPlate, False)
            ElseIf cmbBaseplateTypes.SelectedItem.ToString.Equals("Chair Continuous Plates") = True Then
              BaseplateType = cmbBaseplateTypes.SelectedItem.ToString
              If IsGeneralTrue = False Then
                EnablePage(tpGeneral, True)
                IsGeneralTrue = True
              End If
              EnablePage(tpSinglePlateNoGussets, False)
              EnablePage(tpSinglePlateWithGussets, False)
              EnablePage(tpAnchorBoltChairContinuousTopPlate, True)
              EnablePage(tpAnchorBoltChairSegmentedTopPlate, False)
            ElseIf cmbBaseplateTypes.SelectedItem.ToString.Equals("Chair Segmented Plate") = True Then
              BaseplateType = cmbBaseplateTypes.SelectedItem.ToString
              If IsGeneralTrue = False Then
                EnablePage(tpGeneral, True)
                IsGeneralTrue = True
              End If
              EnablePage(tpSinglePlateNoGussets, False)
              EnablePage(tpSinglePlateWithGussets, False)
              EnablePage(tpAnchorBoltChairContinuousTopPlate, False)
              EnablePage(tpAnchorBoltChairSegmentedTopPlate, True)
            End If
           ' Recorded after the switch so the next event can compare against it.
           PreviousSelectedItem = cmbBaseplateTypes.SelectedItem.ToString
      End If
      ' Same guard as above. It is reached after a real type change, but not after the early exit
      ' for an unchanged selection.
      If IsLoading = False And IsOkClick = False Then
        RefreshBP()
      End If

    Catch ex As Exception
      frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
    End Try
End Sub


End Class
