' A modal dialog that edits an analysis settings object. LaunchForm must store the units, the
' guyed flag and the settings before calling ShowDialog, because Load reads all three. Load copies
' the settings into the controls through the unit helpers, fills the combo lists and starts a
' change tracker. OK validates the control text, writes it back into Settings, bumps global
' counters and closes. Cancel only sets FormCancelled. Callers read FormCancelled, DampPadEst and
' Retirement once the dialog returns.
Imports IxmeTo.Tracker_Module
Imports MecaLibrary
Imports MecaLibrary.MecaUnits
Imports IxmeTo
Imports AppState

Namespace BribeLor
Public Class frmSettings

        ' Access for units of form
        Private Units_His As String
        ''' <summary>
        ''' Load and OK compare this against "Imperial" and "Metric", and the unit helpers receive
        ''' it to pick conversions and unit labels.
        ''' </summary>
        Public Property Units_Form As String
            Get
                Return Units_His
            End Get
            Set(value As String)
                Units_His = value
            End Set
        End Property

        ' Analysis settings edited by the form
        Private MyClsSet As New Classes_Settings.clsSettings_Analysis

        ' Access for properties that will be fed to form
        Public Property Settings As Classes_Settings.clsSettings_Analysis
            Get
                Return MyClsSet
            End Get
            Set(value As Classes_Settings.clsSettings_Analysis)
                MyClsSet = value
            End Set
        End Property

        ' is this guyed model?
    Private IsGy As Boolean
    ''' <summary>
    ''' When True, Load forces P-Delta and locks the analysis group, StepsEnabling keeps the step
    ''' controls visible, and OK increments MaxAttempts instead of TimeoutSeconds.
    ''' </summary>
    Public Property IsGuyed As Boolean
        Get
            Return IsGy
        End Get
        Set(value As Boolean)
            IsGy = value
        End Set
    End Property

    ' Form state flags
    Public FormCancelled As Boolean
    ''' <summary>
    ''' OK sets these from the temperature text "EST" or "RET" instead of parsing a number into
    ''' Install_Temp.
    ''' </summary>
    Public DampPadEst As Boolean
    Public Retirement As Boolean

    ' Tracker of unsaved changes in the form.
    Private formTracker As FormControlTracker

    ''' <summary>
    ''' Cancel writes nothing into Settings; the caller tells this exit apart from OK only through
    ''' FormCancelled.
    ''' </summary>
    Private Sub Cancel_Click(eventSender As Object, eventArgs As EventArgs) Handles Cancel.Click

        ' Activate form cancelled flag.
        FormCancelled = True

        ' Close form
        Me.Close()

    End Sub

    ''' <summary>
    ''' Control visibility is set in stages, and later steps can override earlier ones: the
    ''' direction controls shown for other project types are hidden again below for non-guyed
    ''' models.
    ''' </summary>
    Private Sub frmSettings_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        Try

            With Settings

                ' ****************************************************************
                'For project type 1 the direction and step controls are not used, so hide them
                If GlobalState.ProjectType = 1 Then
                    DirLbl.Visible = False
                    DirLbl1.Visible = False
                    DirCombo.Visible = False

                    StepLbl.Visible = False
                    StepLbl1.Visible = False
                    Steps.Visible = False
                Else
                    DirLbl.Visible = True
                    DirLbl1.Visible = True
                    DirCombo.Visible = True

                    StepLbl.Visible = True
                    StepLbl1.Visible = True
                    Steps.Visible = True
                End If

                ' ****************************************************************
                'Set default values for Element Spacing
                Label1.Text = "Preferred Element Size     " & Unit_Elev.UnitStr(Units_Form) & "  (along leg line)"

                If Units_Form = "Imperial" Then
                    Label4.Text = "Direct Attachment Spacing   (feet)"
                Else
                    Label4.Text = "Direct Attachment Spacing   (meters)"
                End If

                ' Make sure element spacing is as described in metric if units are metric and default to metric.
                ' Modification since 5.0.6694.31616
                If Units_Form = "Metric" And .Element_Size = 10 Then
                    ' The exact comparisons on a Double match only the stored default values, so a
                    ' size the user entered is never replaced; the metric default is whatever the
                    ' helper returns for 3.
                    .Element_Size = Unit_Elev.GetValFromForm(3, Units_Form)
                ElseIf Units_Form = "Imperial" And .Element_Size = 9.84251968503937 Then
                    .Element_Size = 10
                End If

                ' The size is shown through Unit_Elev here, but OK reads it back through
                ' Unit_Len_Big.
                ES.Text = Unit_Elev.SendStrToForm(.Element_Size, Units_Form)

                ' ****************************************************************
                'Set default values for Projece Reduction Transmission
                Dim has_step As Boolean = False

                ' "0" is appended after the angles, but OK treats any angle of 0 or less as
                ' invalid: picking "0" shows a message and stores 30.
                DirCombo.Items.Add("30")
                DirCombo.Items.Add("60")
                DirCombo.Items.Add("90")
                DirCombo.Items.Add("120")
                DirCombo.Items.Add("150")
                DirCombo.Items.Add("180")

                DirCombo.Items.Add("0")

                ' A stored angle of 0 counts as unset and falls back to 30, the first list entry.
                If .Dir_Angle = 0 Then .Dir_Angle = 30
                DirCombo.Text = .Dir_Angle


                ' ****************************************************************
                'Set default values for Equi section temperature
                InstTemp.Text = Unit_Temperature.SendStrToForm(.Install_Temp, Units_Form)
                tmplbl.Text = Unit_Temperature.UnitStr(Units_Form)

                ' ****************************************************************
                ' If analysis is guyed , set default values for load and set frame as disable
                If .LoadSteps = 0 Then .LoadSteps = 10
                ' LoadSteps of 0 counts as unset, so the box shows 10.
                Steps.Text = .LoadSteps
                ' Guyed models are always analysed with P-Delta; disabling the group stops the
                ' user from choosing linear.
                If Me.IsGuyed = True Then
                    optPDelta.Checked = True
                    groupAnalysis.Enabled = False
                Else
                    groupAnalysis.Enabled = True
                    If .Nonlinear Then
                        optPDelta.Checked = True
                    Else
                        optLinear.Checked = True
                    End If
                End If

                Label8.Visible = True
                tmplbl.Visible = True
                InstTemp.Visible = True

                'Set default values for Equi loads
                cmbMode.Items.Clear()
                ' The list is cleared first, so opening the form again does not duplicate the
                ' entries.
                cmbMode.Items.Add("0")
                cmbMode.Items.Add("90")
                cmbMode.Items.Add("120")
                cmbMode.Items.Add("150")
                cmbMode.Items.Add("180")
                cmbMode.Items.Add("210")
                cmbMode.Items.Add("240")
                cmbMode.Items.Add("270")

                'Set default values for combo
                comboMode.Items.Clear()
                comboMode.Items.Add("0")
                comboMode.Items.Add("90")
                comboMode.Items.Add("120")
                comboMode.Items.Add("150")
                comboMode.Items.Add("180")

                'Set default values for Frame and Number of loads
                If IsGuyed = False Then
                    ' This overrides the ProjectType block above: for any non-guyed model the
                    ' direction controls end up hidden.
                    Steps.Text = .LoadSteps
                    DirLbl.Visible = False
                    DirLbl1.Visible = False
                    DirCombo.Visible = False
                End If

                ' Clear removes the columns as well as the items, so the single "Loading" column
                ' is added again each time.
                ListView1.Clear()


                ListView1.Columns.Add("Loading", 300, HorizontalAlignment.Left)
                ListView1.View = View.Details
                ListView1.FullRowSelect = True
                ListView1.GridLines = True
                ListView1.CheckBoxes = True

                Dim itmx As New ListViewItem
            End With

            ' ****************************************************************
            ' Creates a tracker of controls.
            If Not IxmeTo.Tracker_Module.IsDataChanged Then
                ' The tracker is built only when no unsaved change is already flagged. OK reads
                ' formTracker only under the same condition, so it is not touched when left as
                ' Nothing.
                formTracker = New FormControlTracker(Me)
                ' Mark the controls as clean when implementing tracking at startup.
                formTracker.MarkAsClean()

            End If

        Catch ex As Exception
            ' Every exception during setup is reported through the shared message dialog, and the
            ' form stays open.
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' The checks run in order, and several branches close the form early, before Element_Size,
    ''' temperature, angle or step values are written. Only the full path reaches the FormCancelled
    ''' reset and the dirty-flag update.
    ''' </summary>
    Public Sub OK_Click(eventSender As Object, eventArgs As EventArgs) Handles OK.Click
        Try

            With Settings
                ' ****************************************************************
                ' Trial version?
                If GlobalState.IsHidden = True Then
                    ' Declining returns without closing, so the dialog stays open and nothing is
                    ' written.
                    If MessageBox.Show(Resources2.StringTable.GetString(85218), Resources2.StringTable.GetString(85388), MessageBoxButtons.YesNo) <> DialogResult.Yes Then
                        Return
                    End If
                End If

                ' ****************************************************************
                ' Analysis counter for trial version
                If Not IsGuyed Then
                    ' These global counters change on every confirmed OK, even when a later branch
                    ' closes the form early.
                    GlobalState.TimeoutSeconds = GlobalState.TimeoutSeconds + 1
                    GlobalState.ChunkSize = 0
                Else
                    GlobalState.MaxAttempts = GlobalState.MaxAttempts + 1
                End If

                ' ****************************************************************
                ' Spot flag for trial version. 
                If Not IsGuyed Then
                    ' A non-guyed model with ProjectType 2 closes here without writing the
                    ' remaining settings; FormCancelled keeps whatever value it had.
                    If GlobalState.ProjectType = 2 Then
                        MsgBox(Resources2.StringTable.GetString(85416), vbOKOnly)
                        Me.Close()

                        Exit Sub
                    End If
                Else
                    ' A guyed model with ProjectType 1 closes as a cancel, so the caller sees
                    ' FormCancelled = True.
                    If GlobalState.ProjectType = 1 Then
                        MsgBox(Resources2.StringTable.GetString(85710), vbOKOnly)
                        FormCancelled = True
                        Me.Close()
                        Exit Sub
                    End If
                End If

                ' ****************************************************************
                'Check if 'Element_Size' is valid value
                .Element_Size = Unit_Len_Big.GetValFromForm(ES.Text, Units_Form)
                ' A size of zero or less, for example "0" or "-5", is replaced after a message: 10
                ' for Imperial, 9.84 for Metric.
                If .Element_Size <= 0 Then
                    If Units_Form = "Imperial" Then
                        MsgBox(Resources2.StringTable.GetString(86176), vbOKOnly)
                        .Element_Size = 10
                    Else
                        MsgBox(Resources2.StringTable.GetString(86348), vbOKOnly)
                        .Element_Size = 9.84
                    End If
                End If

                ' ****************************************************************
                ' Trial version for direct attachment
                If GlobalState.LicenseOwner = "USA" And Not IsGuyed Then
                    ' For this license owner every non-guyed model stops here, after Element_Size
                    ' has been written but before temperature, angle and steps.
                    MsgBox(Resources2.StringTable.GetString(86532), vbOKOnly)
                    Me.Close()
                    Exit Sub
                End If

                Static EndPending As Boolean
                Static EndDefined As Boolean
                EndPending = False
                EndDefined = True

                ' ****************************************************************
                'Check if value for 'Installation Temperature' is valid value
                If UCase(InstTemp.Text.Trim()) = "EST" Then
                    ' The match ignores case and surrounding spaces, so " est " sets DampPadEst
                    ' and leaves Install_Temp unchanged.
                    DampPadEst = True
                ElseIf UCase(InstTemp.Text.Trim()) = "RET" Then
                    Retirement = True
                Else
                    DampPadEst = False
                    Retirement = False
                    .Install_Temp = Unit_Temperature.GetValFromForm(InstTemp.Text, Units_Form)
                End If

                ' ****************************************************************
                'Get site reduction factor from screen
                .Dir_Angle = StrVal(DirCombo.Text)
                ' Any non-positive angle, including the "0" list entry or text that parses to 0,
                ' becomes 30.
                If .Dir_Angle <= 0 Then
                    MsgBox(Resources2.StringTable.GetString(86636), vbOKOnly)
                    .Dir_Angle = 30
                End If

                ' ****************************************************************
                ' Get analysis type
                If optLinear.Checked Then
                    .Nonlinear = False
                Else
                    .Nonlinear = True
                End If
                ' Nonlinear runs cap the steps at 20, so an entry of 25 is stored as 20 with a
                ' message. Linear runs always store 10, whatever the box holds.
                If .Nonlinear Then
                    'Get number of load
                    .LoadSteps = StrVal(Steps.Text)
                    If .LoadSteps > 20 Then
                        .LoadSteps = 20
                        MsgBox(Resources2.StringTable.GetString(86824), vbOKOnly)
                    End If
                Else
                    .LoadSteps = 10
                End If

                ' Nonlinear is recomputed from optPDelta alone; this matches the earlier
                ' assignment whenever exactly one of the two options is checked.
                .Nonlinear = Me.optPDelta.Checked

                Dim _i As Boolean = False

                ' ****************************************************************
                'Get Staad Pro Option
                .StaadPro = Me.chkStaadPro.Checked

            End With

            'Deactivate cancelled form flag.
            FormCancelled = False
            ' Marks if unsaved data is in the form.
            If Not IxmeTo.Tracker_Module.IsDataChanged Then
                ' A dirty tracker raises the global unsaved-data flag; this code only ever sets it
                ' to True and never clears it.
                If formTracker.IsDirty Then
                    IxmeTo.Tracker_Module.IsDataChanged = True
                End If
            End If

            ' Close form
            Me.Close()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub optPDelta_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles optPDelta.CheckedChanged
        Try
            ' CheckedChanged fires on both the option that is cleared and the one that is checked,
            ' so StepsEnabling runs twice per switch and ends on the final state.
            StepsEnabling()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub optLinear_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles optLinear.CheckedChanged
        Try
            StepsEnabling()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The step controls are visible for every guyed model and for non-guyed models set to P-Delta;
    ''' a linear non-guyed model hides them.
    ''' </summary>
    Private Sub StepsEnabling()
        Try
            'Enable iterations line
            Dim VarBool As Boolean
            If IsGuyed = True Then
                VarBool = True
            Else
                If optPDelta.Checked Then
                    VarBool = True
                Else
                    VarBool = False
                End If
            End If

            Me.Steps.Visible = VarBool
            Me.StepLbl.Visible = VarBool
            Me.StepLbl1.Visible = VarBool

        Catch ex As Exception
            ' The exception is passed up to the calling CheckedChanged handler, which shows it.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until a button or an early branch closes the form, so the caller reads the
    ''' results right after this returns.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Settings As Classes_Settings.clsSettings_Analysis, _IsGuyed As Boolean, _Units As String)

        ' Set Units and input data
        Units_Form = _Units
        IsGuyed = _IsGuyed
        Settings = _Settings

        ' Draw form controls.
        Me.ShowDialog()
    End Sub

End Class
End Namespace
