' Edits damping criteria in a modal dialog: LaunchForm stores clones of the caller's criteria and
' diameter collection, shows the form, and hands back whatever Damp_Criteria holds when the dialog
' closes. Loading maps the stored criteria onto radio buttons and text boxes while LoadForm is
' True, then clears the flag and builds the per-mode grid once. Every option change calls
' Update_Damping, which runs Lookup_Beta to pick a default structural damping ratio and show the
' matching panels, then rebuilds the grid from the criteria's lists. OK validates the grid, writes
' every selection into the working copy and publishes a clone of it; Cancel closes without
' touching Damp_Criteria.
Option Strict Off
Option Explicit On
Imports MecaLibrary.Riser_Diameters
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.MecaUnits
Public Class frmDampingMenu

    ''' <summary>
    ''' Guard flag. While it is True, Update_Damping returns at once, so control changes made in
    ''' bulk (during Load, or after SetLoadFormTrue) do not rebuild the grid. It starts True so that
    ''' nothing rebuilds before Load has finished setting the controls.
    ''' </summary>
    Public LoadForm As Boolean = True
    ''' <summary>
    ''' Default structural damping ratio picked by Lookup_Beta from the selected criteria and
    ''' options, and shown in the grid for every mode that has no value of its own. Most lookup
    ''' branches skip the assignment when Manual is checked, so the previous value then stays.
    ''' </summary>
    Public Beta_Lookup As Single

    ''' <summary>
    ''' Units key passed to the density conversions and to every device dialog. In this form only
    ''' LaunchForm sets it.
    ''' </summary>
    Private _Units_Form As String
    Public Property Units_Form() As String
        Get
            Return _Units_Form
        End Get
        Set(ByVal value As String)
            _Units_Form = value
        End Set
    End Property

    ''' <summary>
    ''' Working copy that the controls are loaded from and that OK writes into; Update_Damping reads
    ''' its lists. Changes reach the caller only through the clone that OK assigns to Damp_Criteria.
    ''' </summary>
    Private _Form_Damp_Criteria As New clsDamp_Criteria
    Public Property Form_Damp_Criteria() As clsDamp_Criteria
        Get
            Return _Form_Damp_Criteria
        End Get
        Set(ByVal value As clsDamp_Criteria)
            _Form_Damp_Criteria = value
        End Set
    End Property

    Private _Form_Diameter_Col As New clsDiameter_Collection
    Public Property Form_Diameter_Col() As clsDiameter_Collection
        Get
            Return _Form_Diameter_Col
        End Get
        Set(ByVal value As clsDiameter_Collection)
            _Form_Diameter_Col = value
        End Set
    End Property

    ''' <summary>
    ''' Result handed back by LaunchForm. It holds the clone taken on entry until OK replaces it, so
    ''' after Cancel or closing the window the entry clone is returned.
    ''' </summary>
    Private _Damp_Criteria As New clsDamp_Criteria
    Public Property Damp_Criteria() As clsDamp_Criteria
        Get
            Return _Damp_Criteria
        End Get
        Set(ByVal value As clsDamp_Criteria)
            _Damp_Criteria = value
        End Set
    End Property

    ''' <summary>
    ''' Passed to the strakes dialog and handed back by LaunchForm as a clone.
    ''' </summary>
    Private _Diameter_Col As New clsDiameter_Collection
    Public Property Diameter_Col() As clsDiameter_Collection
        Get
            Return _Diameter_Col
        End Get
        Set(ByVal value As clsDiameter_Collection)
            _Diameter_Col = value
        End Set
    End Property

    Private _DynMode As New clsDynMode

    ''' <summary>
    ''' Elev_Max, Elev_Min and Elev_Adj are only stored here and forwarded to the device dialogs
    ''' opened by cmdDamping_Click; the damping pad dialog receives Elev_Max alone.
    ''' </summary>
    Private _Elev_Max As Double
    Public Property Elev_Max() As Double
        Get
            Return _Elev_Max
        End Get
        Set(ByVal value As Double)
            _Elev_Max = value
        End Set
    End Property

    Private _Elev_Min As Double
    Public Property Elev_Min() As Double
        Get
            Return _Elev_Min
        End Get
        Set(ByVal value As Double)
            _Elev_Min = value
        End Set
    End Property

    Private _Elev_Adj As Double
    Public Property Elev_Adj() As Double
        Get
            Return _Elev_Adj
        End Get
        Set(ByVal value As Double)
            _Elev_Adj = value
        End Set
    End Property

    ''' <summary>
    ''' Created at load only when IsDataChanged is False, and queried on OK so that edits made in
    ''' this dialog can raise IsDataChanged.
    ''' </summary>
    Private _ControlTracker As FormControlTracker

    ''' <summary>
    ''' Aerodynamic criteria handlers react only to the control that becomes checked, and only after
    ''' load. Clearing the previously selected option therefore does not start a second rebuild.
    ''' </summary>
    Private Sub aCICIND_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles aCICIND.CheckedChanged

        ' Each handler reports any exception through frmCustomMessage, including the ones that
        ' Lookup_Beta and Update_Damping rethrow, so the dialog stays open.
        Try
            If eventSender.Checked And LoadForm = False Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    Private Sub aManual_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles aManual.CheckedChanged

        Try
            If eventSender.Checked And LoadForm = False Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    Private Sub aSTS_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles aSTS.CheckedChanged

        Try
            If eventSender.Checked And LoadForm = False Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    ''' <summary>
    ''' The Cancel button sets this before closing; nothing in this form reads it.
    ''' </summary>
    Public Cancel As Boolean = False
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click

        Cancel = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' Structural criteria handler. It does not test LoadForm because Update_Damping's own guard
    ''' already keeps it idle during Load.
    ''' </summary>
    Private Sub Cicind_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cicind.CheckedChanged

        Try
            If eventSender.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    ''' <summary>
    ''' Each CICIND option handler rebuilds when its option becomes checked, because the option
    ''' decides the default ratio in Lookup_Beta.
    ''' </summary>
    Private Sub CICINDopt1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CICINDopt1.CheckedChanged

        Try
            If eventSender.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    Private Sub CICINDOpt2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CICINDOpt2.CheckedChanged

        Try
            If eventSender.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    Private Sub CICINDOpt3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CICINDOpt3.CheckedChanged

        Try
            If eventSender.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    Private Sub CICINDOpt4_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CICINDOpt4.CheckedChanged

        Try
            If eventSender.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    Private Sub CICINDOpt5_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CICINDOpt5.CheckedChanged

        Try
            If eventSender.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    Private Sub CICINDOpt6_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CICINDOpt6.CheckedChanged

        Try
            If eventSender.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    Private Sub CICINDOpt7_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CICINDOpt7.CheckedChanged

        Try
            If eventSender.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    ''' <summary>
    ''' Opens the detail dialog for the selected device and passes it the matching part of the
    ''' working copy. For example, a tuned mass damper gets TMDCol and the current mode count. No
    ''' dialog opens when None is selected, and Lookup_Beta disables the button in that case anyway.
    ''' </summary>
    Private Sub cmdDamping_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDamping.Click

        Try
            With Form_Damp_Criteria
                If optStrake.Checked Then
                    Dim dlg As New frmStrakes
                    dlg.LaunchForm(.Strakes, Elev_Max, Elev_Min, Elev_Adj, Diameter_Col, Units_Form)
                ElseIf rdLiquidDamper.Checked Then
                    Dim frm_TLD As New frmTLD
                    frm_TLD.LaunchForm(.TLD, Elev_Max, Elev_Min, Elev_Adj, Units_Form)
                ElseIf rdMassDamper.Checked Then
                    Dim dlg As New frmTMD
                    dlg.LaunchForm(.TMDCol, Elev_Max, Elev_Min, Elev_Adj, Units_Form, Form_Damp_Criteria.NumOfModes)
                ElseIf rdDampingPad.Checked = True Then
                    Dim dlg As New frmDampingPad
                    dlg.LaunchForm(.DampPad, Form_Damp_Criteria, Elev_Max, Units_Form)
                End If
            End With
            ' The grid is rebuilt after the dialog closes so it picks up values the dialog may
            ' have changed, such as the TMDCol damping values that Update_Damping shows per mode.
            Update_Damping()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click

        Try

            Dim Frm_Ref As frmInfo
            Frm_Ref = New frmInfo
            Frm_Ref.ShowDialog()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' OK validates each grid row and copies it into the working copy's lists, maps each radio
    ''' group onto string or number codes, and then publishes a clone. A failed check shows a
    ''' message and leaves the dialog open, but the rows before the failing one have already been
    ''' written into the lists.
    ''' </summary>
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click

        Try
            With Form_Damp_Criteria

                .NF_Manual_Override = chkManualNF.Checked


                For I As Integer = 0 To dgDamping.Rows.Count - 1
                    Dim Mode As Integer = Val(dgDamping(0, I).Value)
                    ' Under Option Strict Off this is a late-bound comparison. A damping of 0 or
                    ' less rejects the whole OK.
                    If dgDamping(1, I).Value <= 0 Then
                        MsgBox("Error, Bs must be greater than zero.")
                        Exit Sub
                    End If
                    ' With manual frequencies, each mode must be nonzero and strictly higher than
                    ' the previous one. For example, 1.5 then 1.5 Hz is rejected, while 1.5 then
                    ' 2.1 Hz passes.
                    If .NF_Manual_Override Then
                        If I > 0 Then
                            If Val(dgDamping(2, I - 1).Value) >= Val(dgDamping(2, I).Value) Then
                                MsgBox("Error, the frequency should get higher for each mode, not lower.")
                                Exit Sub
                            End If
                        End If
                        If dgDamping(2, I).Value = 0 Then
                            MsgBox("Error, a nonzero value must be entered for all manual frequencies.")
                            Exit Sub
                        End If
                    End If

                    .BS_Manual_List(I) = Val(dgDamping(1, I).Value)
                    ' A frequency shown as "Calculated" is stored as 0 in NF_Manual_List; any
                    ' other cell value is stored as entered.
                    If dgDamping(2, I).Value.ToString = "Calculated" Then
                        .NF_Manual_List(I) = 0
                    Else
                        .NF_Manual_List(I) = dgDamping(2, I).Value
                    End If
                Next I

                ' The mode count comes from the combo text, and Val turns non-numeric text into 0.
                .NumOfModes = Val(cmbMode.Text)


                ' Strakes need at least one strake, entered through the device dialog, before OK
                ' is accepted.
                If optStrake.Checked And .Strakes.Count = 0 Then
                    MsgBox("Error, you have selected strakes but the strake information is incomplete.")
                    Exit Sub
                End If

                ' Stack type is coded as Type1 to "UnLined", Type3 to "GUYED" and anything else to
                ' "LINED". Support is coded as Sup1 to "RIGID" and otherwise "ELASTIC". Load maps
                ' LINED and GUYED back and sends every other stored type, "UnLined" included, to
                ' Type1.
                If STS.Checked Then
                    .Criteria_Struc = "STS"

                    If Type1.Checked Then
                        .STS_Stack_Type = "UnLined"
                    ElseIf Type3.Checked Then
                        .STS_Stack_Type = "GUYED"
                    Else
                        .STS_Stack_Type = "LINED"
                    End If

                    If Sup1.Checked Then
                        .STS_Support = "RIGID"
                    Else
                        .STS_Support = "ELASTIC"
                    End If

                ElseIf Cicind.Checked Then
                    ' If no CICIND option is checked, CICIND_Option keeps its earlier value.
                    .Criteria_Struc = "CICIND"
                    If CICINDopt1.Checked Then
                        .CICIND_Option = 1
                    ElseIf CICINDOpt2.Checked Then
                        .CICIND_Option = 2
                    ElseIf CICINDOpt3.Checked Then
                        .CICIND_Option = 3
                    ElseIf CICINDOpt4.Checked Then
                        .CICIND_Option = 4
                    ElseIf CICINDOpt5.Checked Then
                        .CICIND_Option = 5
                    ElseIf CICINDOpt6.Checked Then
                        .CICIND_Option = 6
                    ElseIf CICINDOpt7.Checked Then
                        .CICIND_Option = 7
                    ElseIf CICINDOpt8.Checked Then
                        .CICIND_Option = 8
                    End If
                ElseIf Manual.Checked Then
                    .Criteria_Struc = "MANUAL"
                End If


                ' Anything other than the two named aerodynamic criteria is stored as MANUAL, and
                ' only in that case is the constant Ba read from its text box.
                If aSTS.Checked Then
                    .Criteria_Aero = "STS"
                ElseIf aCICIND.Checked Then
                    .Criteria_Aero = "CICIND"
                Else
                    .Criteria_Aero = "MANUAL"
                    .Ba_Manual = MecaLibrary.MecaFunctions.StrVal(txtBa.Text)
                End If

                If optNone.Checked Then
                    .Vortex_Device = "None"
                ElseIf optStrake.Checked Then
                    .Vortex_Device = "Strakes"
                ElseIf rdMassDamper.Checked Then
                    .Vortex_Device = "TMD"
                ElseIf rdLiquidDamper.Checked Then
                    .Vortex_Device = "TLD"
                ElseIf rdDampingPad.Checked Then
                    .Vortex_Device = "DampPad"
                End If

                ' The density text is converted using the units given by Units_Form.
                .Air_Dens = Unit_Density.GetValFromForm(txtRho.Text, Units_Form, False)

                ' Damp_Criteria changes only here, so LaunchForm returns this clone after OK and
                ' the entry clone otherwise.
                Damp_Criteria = .Clone
                ' Close on a modal form ends ShowDialog only after this handler returns, so the
                ' dirty check below still runs.
                Me.Close()

            End With


            ' Raises the shared IsDataChanged flag when the tracker reports edits; a flag that is
            ' already True is left as it is.
            If IsDataChanged = False Then
                If _ControlTracker.IsDirty Then
                    IsDataChanged = True
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub


    ''' <summary>
    ''' Load sets the controls from the working copy while LoadForm is True. Unrecognised stored
    ''' strings fall back to STS for the structural criteria, Type1 and Sup2 for stack type and
    ''' support, aSTS for the aerodynamic criteria and None for the device.
    ''' </summary>
    Private Sub BetaMenu_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            LoadForm = True
            With Form_Damp_Criteria


                If .Criteria_Struc = "MANUAL" Then
                    Manual.Checked = True
                ElseIf .Criteria_Struc = "CICIND" Then
                    Cicind.Checked = True

                    If .CICIND_Option = 1 Then
                        CICINDopt1.Checked = True
                    ElseIf .CICIND_Option = 2 Then
                        CICINDOpt2.Checked = True
                    ElseIf .CICIND_Option = 3 Then
                        CICINDOpt3.Checked = True
                    ElseIf .CICIND_Option = 4 Then
                        CICINDOpt4.Checked = True
                    ElseIf .CICIND_Option = 5 Then
                        CICINDOpt5.Checked = True
                    ElseIf .CICIND_Option = 6 Then
                        CICINDOpt6.Checked = True
                    ElseIf .CICIND_Option = 7 Then
                        CICINDOpt7.Checked = True
                    ElseIf .CICIND_Option = 8 Then
                        CICINDOpt8.Checked = True
                    End If

                Else

                    'Force to stack criteria
                    STS.Checked = True
                    If .STS_Stack_Type = "LINED" Then
                        Type2.Checked = True
                    ElseIf .STS_Stack_Type = "GUYED" Then
                        Type3.Checked = True
                    Else
                        Type1.Checked = True
                    End If

                    If .STS_Support = "RIGID" Then
                        Sup1.Checked = True
                    Else
                        Sup2.Checked = True
                    End If
                End If

                If .Criteria_Aero = "MANUAL" Then
                    aManual.Checked = True
                    txtBa.Text = .Ba_Manual
                ElseIf .Criteria_Aero = "CICIND" Then
                    aCICIND.Checked = True
                Else
                    aSTS.Checked = True
                End If

                lblRho.Text = Unit_Density.UnitStr(Units_Form)
                ' A stored density of 0, or one above 1, is replaced by AirDensity(0) before
                ' display. Because OK reads the density back from the text box, the replacement is
                ' saved too.
                If .Air_Dens = 0 Or .Air_Dens > 1 Then .Air_Dens = MecaLibrary.MecaFunctions.AirDensity(0)
                txtRho.Text = Unit_Density_Small.SendStrToForm(.Air_Dens, Units_Form, False, False)


                If .Vortex_Device = "TMD" Then
                    rdMassDamper.Checked = True
                ElseIf .Vortex_Device = "TLD" Then
                    rdLiquidDamper.Checked = True
                ElseIf .Vortex_Device = "DampPad" Then
                    rdDampingPad.Checked = True
                ElseIf .Vortex_Device = "Strakes" Then
                    optStrake.Checked = True
                Else
                    optNone.Checked = True
                End If


                ' A mode count of 0 becomes 3, so criteria without a count open with three grid
                ' rows.
                If .NumOfModes = 0 Then .NumOfModes = 3
                cmbMode.Text = MecaLibrary.MecaGeneral.StrInt(.NumOfModes)
                chkManualNF.Checked = .NF_Manual_Override


                ' The combo offers 1 to 20 modes. The list is filled after the text has been set
                ' from NumOfModes.
                cmbMode.Items.Clear()
                For I As Integer = 1 To 20
                    cmbMode.Items.Add(I.ToString)
                Next

                ' The flag must be cleared before calling Update_Damping, which returns
                ' immediately while it is True. This call is the first build of the grid.
                LoadForm = False

                Update_Damping()
            End With

            ' The tracker snapshot is taken after the grid is built, so the initial fill does not
            ' count as a user edit.
            If IsDataChanged = False Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub Manual_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Manual.CheckedChanged

        Try
            If eventSender.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub optNone_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optNone.CheckedChanged

        Try
            If eventSender.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    Private Sub optStrake_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optStrake.CheckedChanged

        Try
            If eventSender.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    Private Sub STS_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles STS.CheckedChanged

        Try
            If eventSender.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    Private Sub Sup1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Sup1.CheckedChanged

        Try
            If eventSender.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    Private Sub Sup2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Sup2.CheckedChanged

        Try
            If eventSender.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    Private Sub txtBs_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtNFMan_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtBa_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtRho_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRho.LostFocus

    End Sub

    Private Sub txtBs_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub Type1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Type1.CheckedChanged

        Try
            If eventSender.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    Private Sub Type2_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Type2.CheckedChanged

        Try
            If eventSender.Checked And LoadForm = False Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    Private Sub Type3_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Type3.CheckedChanged

        Try
            If eventSender.Checked And LoadForm = False Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try


    End Sub

    ''' <summary>
    ''' Device handlers read their own control instead of eventSender; the effect is the same.
    ''' </summary>
    Private Sub rdMassDamper_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdMassDamper.CheckedChanged
        Try
            If rdMassDamper.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub rdLiquidDamper_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdLiquidDamper.CheckedChanged
        Try
            If rdLiquidDamper.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub rdDampingPad_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdDampingPad.CheckedChanged
        Try
            If rdDampingPad.Checked = True Then
                Update_Damping()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The mode count and the manual frequency checkbox rebuild on every change, checked or not,
    ''' because both states alter the grid's rows and editable columns.
    ''' </summary>
    Private Sub cmbMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMode.SelectedIndexChanged
        Try
            Update_Damping()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub chkManualNF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkManualNF.CheckedChanged
        Try
            Update_Damping()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the dialog modally. The parameters are named like the backing fields and shadow them
    ''' here, so _Damp_Criteria means the caller's ByRef variable. After ShowDialog returns, the
    ''' caller's variables are replaced by clones of Damp_Criteria and Diameter_Col, however the
    ''' dialog was closed.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Damp_Criteria As clsDamp_Criteria, ByRef _Diameter_Col As clsDiameter_Collection, ByVal _Elev_Max As Double, ByVal _Elev_Min As Double, ByVal _Elev_Adj As Double, ByVal _Units As String)

        ' Working copy and result come from separate Clone calls, so OK's writes go to the working
        ' copy until it is published.
        Form_Diameter_Col = _Diameter_Col.Clone
        Form_Damp_Criteria = _Damp_Criteria.Clone

        Diameter_Col = _Diameter_Col.Clone
        Damp_Criteria = _Damp_Criteria.Clone

        Elev_Max = _Elev_Max
        Elev_Min = _Elev_Min
        Elev_Adj = _Elev_Adj
        Units_Form = _Units
        Me.ShowDialog()

        _Damp_Criteria = Damp_Criteria.Clone
        _Diameter_Col = Diameter_Col.Clone

    End Sub

    ''' <summary>
    ''' Shows the option panels for the chosen structural criteria, sets Beta_Lookup, enables the
    ''' device button and sets the notes. For example, STS with Sup1, Type2 and no device gives
    ''' 0.003 when Manual is unchecked, and STS with Sup2 and Type1 gives 0.004.
    ''' </summary>
    Public Sub Lookup_Beta()

        Try
            ' Selecting strakes forces the Manual criteria. Checking Manual raises its handler,
            ' which calls Update_Damping and so runs this method again before the current call
            ' continues.
            If optStrake.Checked Then Manual.Checked = True
            If STS.Checked = True Then
                TypeBox.Visible = True
                SupportBox.Visible = True
                FrameCicind.Visible = False
            ElseIf Cicind.Checked = True Then
                TypeBox.Visible = False
                SupportBox.Visible = False
                FrameCicind.Visible = True
            Else
                TypeBox.Visible = False
                SupportBox.Visible = False
                FrameCicind.Visible = False
            End If

            ' If STS has no type or support picked, Type1 and Sup1 are used as defaults.
            If STS.Checked = True Then
                If Type1.Checked = False And Type2.Checked = False And Type3.Checked = False Then
                    Type1.Checked = True
                End If
                If Sup1.Checked = False And Sup2.Checked = False Then
                    Sup1.Checked = True
                End If
                ' With no device or strakes, the ratio comes from support and stack type. An
                ' elastic support gives 0.006 for both Type2 and Type3.
                If optNone.Checked = True Or optStrake.Checked Then
                    If Sup1.Checked = True Then
                        If Manual.Checked = False Then
                            If Type2.Checked = True Then
                                Beta_Lookup = 0.003
                            ElseIf Type3.Checked = True Then
                                Beta_Lookup = 0.006
                            Else
                                Beta_Lookup = 0.002
                            End If

                        End If
                    Else
                        If Manual.Checked = False Then
                            If Type1.Checked = True Then
                                Beta_Lookup = 0.004
                            ElseIf Type3.Checked = True Then
                                Beta_Lookup = 0.006
                            Else
                                Beta_Lookup = 0.006
                            End If

                        End If
                    End If
                    If optNone.Checked Then
                        BetaNote.Text = ""
                        cmdDamping.Enabled = False
                    ElseIf optStrake.Checked Then
                        BetaNote.Text = "<-- The Engineer must use past experience to establish a structural damping ratio.  There is little guidance in design standard for stacks with strakes."
                        cmdDamping.Enabled = True
                    End If
                ElseIf Form_Damp_Criteria.Vortex_Device = "DampPad" Then
                    Beta_Lookup = 0.002
                    cmdDamping.Enabled = True
                Else
                    If Manual.Checked = False Then
                        Beta_Lookup = 0.016
                    End If
                    cmdDamping.Enabled = True
                    BetaNote.Text = "<-- CICIND recommends 0.02, although a damper can be designed to achieve damping up to about 0.035."
                End If

            ElseIf Cicind.Checked = True Then

                If CICINDopt1.Checked = False And CICINDOpt2.Checked = False And CICINDOpt3.Checked = False And CICINDOpt4.Checked = False And CICINDOpt5.Checked = False And CICINDOpt6.Checked = False And CICINDOpt7.Checked = False And CICINDOpt8.Checked = False Then
                    CICINDopt1.Checked = False
                End If
                ' CICIND table with no device or strakes: option 1 gives 0.002, 2 gives 0.003, 4
                ' gives 0.015, 5 gives 0.006, 6 gives 0.002, 7 gives 0.004 and 8 gives 0.006. With
                ' no option checked, the ratio is 0.002 and option 1 becomes checked.
                If optNone.Checked = True Or optStrake.Checked = True Then
                    If CICINDopt1.Checked = True Then
                        If Manual.Checked = False Then
                            Beta_Lookup = 0.002
                        End If
                    ElseIf CICINDOpt2.Checked = True Then
                        If Manual.Checked = False Then
                            Beta_Lookup = 0.003
                        End If
                    ElseIf CICINDOpt3.Checked = True Then
                        Beta_Lookup = 0.005
                    ElseIf CICINDOpt4.Checked = True Then
                        If Manual.Checked = False Then
                            Beta_Lookup = 0.015
                        End If
                    ElseIf CICINDOpt5.Checked = True Then
                        If Manual.Checked = False Then
                            Beta_Lookup = 0.006
                        End If
                    ElseIf CICINDOpt6.Checked = True Then
                        If Manual.Checked = False Then
                            Beta_Lookup = 0.002
                        End If
                    ElseIf CICINDOpt7.Checked = True Then
                        If Manual.Checked = False Then
                            Beta_Lookup = 0.004
                        End If
                    ElseIf CICINDOpt8.Checked = True Then
                        If Manual.Checked = False Then
                            Beta_Lookup = 0.006
                        End If
                    Else
                        If Manual.Checked = False Then
                            Beta_Lookup = 0.002
                        End If
                        CICINDopt1.Checked = True
                    End If
                    If optNone.Checked Then
                        cmdDamping.Enabled = False
                        BetaNote.Text = ""
                    ElseIf optStrake.Checked Then
                        cmdDamping.Enabled = True
                        BetaNote.Text = "<-- The Engineer must use past experience to establish a structural damping ratio.  There is little guidance in design standard for stacks with strakes."
                    End If
                Else
                    cmdDamping.Enabled = True
                    If Manual.Checked = False Then
                        Beta_Lookup = 0.016
                    End If
                    BetaNote.Text = "<-- CICIND recommends 0.02, although a damper can be designed to achieve damping up to about 0.035."
                End If
            Else
                ' This branch is reached when neither STS nor CICIND is checked. Each assignment
                ' below runs only if Manual is also unchecked, so under Manual the earlier
                ' Beta_Lookup stays and only the button and note change.
                If rdLiquidDamper.Checked Then
                    cmdDamping.Enabled = True
                    If Manual.Checked = False Then
                        Beta_Lookup = 0.016
                    End If
                    BetaNote.Text = "<-- CICIND recommends 0.02, although a damper can be designed to achieve damping up to about 0.035."
                ElseIf rdMassDamper.Checked = True Then
                    If Manual.Checked = False Then
                        Beta_Lookup = 0.016
                    End If
                    cmdDamping.Enabled = True
                    BetaNote.Text = "<-- CICIND recommends 0.02, although a damper can be designed to achieve damping up to about 0.035."
                ElseIf rdDampingPad.Checked Then
                    cmdDamping.Enabled = True
                    If Manual.Checked = False Then
                        Beta_Lookup = 0.004
                    End If
                    BetaNote.Text = "<-- CICIND recommends 0.02, although a damper can be designed to achieve damping up to about 0.035."
                Else
                    If optStrake.Checked Then
                        cmdDamping.Enabled = True
                        BetaNote.Text = "<-- The Engineer must use past experience to establish a structural damping ratio.  There is little guidance in design standard for stacks with strakes."
                    Else
                        BetaNote.Text = ""
                        cmdDamping.Enabled = False
                    End If
                End If

            End If

            ' The Ba entry is shown only for manual aerodynamic damping. The two calculated
            ' criteria show the explanatory note instead.
            If aSTS.Checked Or aCICIND.Checked Then
                lblBa.Visible = False
                txtBa.Visible = False
                lblBaNote.Visible = True
                lblBaNote.Text = "Note: The aerodynamic damping will be calculated based upon the criteria selected.  This is dependent upon the natural frequency of the structure as well as other parameters."
            Else
                lblBa.Visible = True
                txtBa.Visible = True
                lblBaNote.Visible = True
                lblBaNote.Text = "Note: The aerodynamic damping is taken as a constant equal to the value specified above."
            End If

        Catch ex As Exception
            ' Rethrows so the calling event handler's catch reports the error.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid's columns and rows from scratch on each call. Grid cells are written back
    ''' to the lists only by OK, so a rebuild shows the list values and drops any cell edits not yet
    ''' saved.
    ''' </summary>
    Private Sub Update_Damping()
        If LoadForm = True Then Exit Sub

        Try
            With Form_Damp_Criteria

                Lookup_Beta()

                dgDamping.Rows.Clear()
                dgDamping.Columns.Clear()
                dgDamping.Columns.Add("Mode", "Mode #")
                dgDamping.Columns.Add("Damp", "Structural Damping")
                dgDamping.Columns.Add("NF", "Natural Frequency (Hz)")

                ' Mode count from the combo. Empty text or 0 still gives one row, for example ""
                ' becomes 0 and then 1.
                Dim intModes As Integer = Val(cmbMode.Text)
                If intModes = 0 Then intModes = 1

                Dim dblBeta As Double
                For I As Integer = 1 To intModes
                    ' The lists are indexed from 0 to intModes-1 just below, so these calls, made
                    ' with 1 for the frequencies and 0.002 for the damping, have to leave at least
                    ' that many entries.
                    MecaLibrary.MecaFunctions.ArrayList_SetNumRows(.NF_Manual_List, intModes, 1)
                    MecaLibrary.MecaFunctions.ArrayList_SetNumRows(.BS_Manual_List, intModes, 0.002)

                    ' Under Manual criteria the stored ratio is shown rounded to four decimals,
                    ' for example 0.01234 shows as 0.0123. The frequency column shows the stored
                    ' value whether or not manual frequencies are on.
                    If Manual.Checked Then

                        dblBeta = Math.Round(.BS_Manual_List(I - 1), 4)
                        If chkManualNF.Checked Then
                            dgDamping.Rows.Add({I, dblBeta, .NF_Manual_List(I - 1)})
                        Else
                            dgDamping.Rows.Add({I, dblBeta, .NF_Manual_List(I - 1)})
                        End If
                    Else
                        If chkManualNF.Checked Then
                            dgDamping.Rows.Add({I, Beta_Lookup, .NF_Manual_List(I - 1)})
                        Else
                            If .TMDCol.Count > 0 Then
                                If .TMDCol.Count >= I Then
                                    dgDamping.Rows.Add({I, .TMDCol(I - 1).Structural_Damping, "Calculated"})
                                Else
                                    dgDamping.Rows.Add({I, Beta_Lookup, "Calculated"})
                                End If
                            Else
                                dgDamping.Rows.Add({I, Beta_Lookup, "Calculated"})
                            End If
                        End If
                    End If

                Next

                ' Keeps the working copy's mode count in step with the combo, so the TMD dialog
                ' opened next receives it.
                Form_Damp_Criteria.NumOfModes = Val(cmbMode.Text)

            End With
            ' Column 0 is always read-only. Columns 1 and 2 are editable and white only when
            ' Manual or manual frequencies are on, respectively; otherwise they are grey and
            ' locked.
            With dgDamping

                .Columns(0).ReadOnly = True
                .Columns(0).DefaultCellStyle.BackColor = Color.Gray

                If Manual.Checked Then
                    .Columns(1).ReadOnly = False
                    .Columns(1).DefaultCellStyle.BackColor = Color.White
                Else
                    .Columns(1).ReadOnly = True
                    .Columns(1).DefaultCellStyle.BackColor = Color.Gray
                End If
                If chkManualNF.Checked Then
                    .Columns(2).ReadOnly = False
                    .Columns(2).DefaultCellStyle.BackColor = Color.White
                Else
                    .Columns(2).ReadOnly = True
                    .Columns(2).DefaultCellStyle.BackColor = Color.Gray
                End If

                ' Hiding the blank new row keeps Rows.Count equal to the mode count that OK loops
                ' over.
                .AllowUserToAddRows = False
                .Columns(0).Width = 90
                .Columns(1).Width = 130
                .Columns(2).Width = 155

                .Font = New Font("Arial", 10, FontStyle.Regular)
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 10, FontStyle.Bold)
                .RowHeadersVisible = False
                .AllowUserToResizeRows = False
                .Enabled = True
                .Refresh()

            End With
            ToolTip1.ShowAlways = True
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Lets a caller stop rebuilds before it changes controls. Within this form only Load clears
    ''' the flag again.
    ''' </summary>
    Public Sub SetLoadFormTrue()
        LoadForm = True
    End Sub

End Class
