' Presents a modal dialog where the user picks design codes (fatigue, vortex, wind, stress,
' seismic), a comprehensive standard and deflection criteria. LaunchForm copies the caller's data
' into the form, shows it modally, and after it closes writes clones back through its ByRef
' parameters. On Load the form fills the standards list, binds the five code combos to tables held
' by Codes, loads the deflection controls, selects the stored codes and standard, and sets up the
' live-load grid. IsLoading and FlagChanged are raised around programmatic control changes, and a
' control tracker is marked clean once loading ends.
Imports [Select].Pdf
Imports System.Math
Imports MecaLibrary.MecaInput
Imports MecaLibrary.BeamEightCorrosion
Imports MecaLibrary.Beam8
Imports MecaLibrary.Classes.Custom_Event
Imports MecaLibrary.MecaInput.clsLoading
Imports MecaLibrary.BeamEightMechanicalProperties

Partial Public Class frmDesignCodes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the same object the caller passed to LaunchForm, not a clone, so values that
    ''' Defl_Unload writes into it land on that object.
    ''' </summary>
    Public Property Defl_Criteria As Module_Defl_Criteria.clsDefl_Criteria
    Public Property Elev_Max As Double
    Public Property Elev_Min As Double
    Public Property Elev_Adj As Double
    Public Property Wind_Manual_Col As Wind_Manual.clsWind_Manual_Collection

    ''' <summary>
    ''' Replaced in LaunchForm by a clone of Codes, so it keeps the values the dialog opened with.
    ''' </summary>
    Private FormCodes As New Module_Codes.clsCodes

#Region "Functions"
    ''' <summary>
    ''' Codes must be assigned here before the form loads, because Load and every Bind method read
    ''' their tables and stored values from it.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Codes As Module_Codes.clsCodes, ByRef _Defl_Criteria As Module_Defl_Criteria.clsDefl_Criteria, _
                          _Elev_Max As Double, _Elev_Min As Double, _Elev_Adj As Double, _Units As String)
        Units_Form = _Units
        Codes = _Codes.Clone
        FormCodes = Codes.Clone
        Defl_Criteria = _Defl_Criteria
        DeflCriteria = Defl_Criteria.Clone

        Elev_Max = _Elev_Max
        Elev_Min = _Elev_Min
        Elev_Adj = _Elev_Adj
        ' ShowDialog blocks until the form closes, so the two copy-backs below only run after the
        ' user is done.
        Me.ShowDialog()
        ' The caller's variables are replaced with clones of the form's working copies, so later
        ' edits to the form's objects do not reach the caller's new references.
        _Codes = Codes.Clone
        _Defl_Criteria = Defl_Criteria.Clone
    End Sub
#End Region

    Public Sub New()
        ' Flags start cleared before InitializeComponent, so any designer-raised events see a
        ' not-loading, unchanged state.
        IsLoading = False
        IsOkClick = False
        Cancel = False
        FlagChanged = False
        ' Gets replaced again by FillComStandardsCombo during Load; this instance only keeps the
        ' field non-null until then.
        dtComStandards = New DataTable
        InitializeComponent()
    End Sub

#Region "Combobox"
    ''' <summary>
    '''  <para>Binds all comboboxes</para>
    ''' </summary>
    Public Sub BindAllCombo()
        ' Order does not matter between these calls because each binds a different combo to its
        ' own table from Codes; any failure is rethrown to the caller, which in Load is the
        ' message-box catch.
        Try
            BindFatigue()
            BindVortex()
            BindWind()
            BindStress()
            BindSeismic()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    '''  <para>Binds Fatigue Combobox code</para>
    ''' </summary>
    Public Sub BindFatigue()
        Try
            With cbFatigue
                .DataSource = Codes.dtFatigue
                .ValueMember = "Codes"
                .DisplayMember = "Short_Description"
                ' Binding a data source selects the first row by default, so the index is cleared
                ' to leave no code chosen until a stored value is applied.
                .SelectedIndex = -1
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    '''  <para>Binds Vortex Combobox code</para>
    ''' </summary>
    Public Sub BindVortex()
        Try
            With cbVortex
                .DataSource = Codes.dtVortex
                .ValueMember = "Codes"
                .DisplayMember = "Short_Description"
                .SelectedIndex = -1
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    '''  <para>Binds Wind Combobox code</para>
    ''' </summary>
    Public Sub BindWind()
        Try
            With cbWind
                .DataSource = Codes.dtWind
                .ValueMember = "Codes"
                .DisplayMember = "Short_Description"
                .SelectedIndex = -1
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    '''  <para>Binds Stress Combobox code</para>
    ''' </summary>
    Public Sub BindStress()
        Try
            With cbStress
                .DataSource = Codes.dtStress
                .ValueMember = "Codes"
                .DisplayMember = "Short_Description"
                .SelectedIndex = -1
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    '''  <para>Binds Seismic Combobox code</para>
    ''' </summary>
    Public Sub BindSeismic()
        Try
            With cbSeismic
                .DataSource = Codes.dtSeismic
                .ValueMember = "Codes"
                .DisplayMember = "Short_Description"
                .SelectedIndex = -1
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    '''  <para>Sets Selected value for codes. If Customized is selected by user then
    '''                      all comboboxes values are enabled, if not codes are automatically
    '''                      determined by selected Comprehensive Standard - mentioning this in 
    '''                      label</para>
    ''' </summary>
    Public Sub SetComboAvalability()
        Try

            ' Codes.Standard is trimmed below without a null check, so a Nothing standard raises
            ' an exception that is rethrown.
            StandardCode = Codes.Standard

            ' The custom standard unlocks all five combos so the user chooses each code; any other
            ' standard locks four of them and only shows the values stored in Codes.
            If Codes.Standard.Trim.Equals("Code_Std_Custom") = True Then

                cbFatigue.Enabled = True
                cbVortex.Enabled = True
                cbWind.Enabled = True

                cbStress.Enabled = True
                cbSeismic.Enabled = True
                lblCodeHeader.Text = "Since Customized was selected, each code must be selected by the user."


            Else

                cbFatigue.Enabled = False
                cbVortex.Enabled = False
                cbWind.Enabled = False
                cbStress.Enabled = False

                ' A null or blank stored code clears the combo instead of matching a value;
                ' non-blank codes are trimmed so trailing spaces do not stop SelectedValue from
                ' matching a "Codes" column entry.
                If Codes.Wind Is Nothing OrElse String.IsNullOrEmpty(Codes.Wind.Trim) Then
                    cbWind.SelectedIndex = -1
                Else
                    cbWind.SelectedValue = Codes.Wind.ToString.Trim
                End If

                If Codes.Stress Is Nothing OrElse String.IsNullOrEmpty(Codes.Stress.Trim) Then
                    cbStress.SelectedIndex = -1
                Else
                    cbStress.SelectedValue = Codes.Stress.ToString.Trim
                End If
                If Codes.Vortex Is Nothing OrElse String.IsNullOrEmpty(Codes.Vortex.Trim) Then
                    cbVortex.SelectedIndex = -1
                Else
                    cbVortex.SelectedValue = Codes.Vortex.ToString.Trim
                End If
                If Codes.Fatigue Is Nothing OrElse String.IsNullOrEmpty(Codes.Fatigue.Trim) Then
                    cbFatigue.SelectedIndex = -1
                Else
                    cbFatigue.SelectedValue = Codes.Fatigue.ToString.Trim
                End If
                If Codes.Seismic Is Nothing OrElse String.IsNullOrEmpty(Codes.Seismic.Trim) Then
                    cbSeismic.SelectedIndex = -1
                Else
                    cbSeismic.SelectedValue = Codes.Seismic.ToString.Trim
                End If

                ' Seismic stays editable for every other standard; for these four the seismic
                ' combo is locked as well. This test reads StandardCodeShortDesc, while the custom
                ' test above reads Standard.
                If Codes.StandardCodeShortDesc.Trim.Equals("Code_Std_Indian") OrElse _
                Codes.StandardCodeShortDesc.Trim.Equals("Code_Std_NBCC10") OrElse _
                Codes.StandardCodeShortDesc.Trim.Equals("Code_Std_NBCC15") OrElse _
                Codes.StandardCodeShortDesc.Trim.Equals("Code_Std_EuroCode") Then
                    cbSeismic.Enabled = False
                Else
                    cbSeismic.Enabled = True
                End If
                lblCodeHeader.Text = "Since a Comprehensive Standard selected, the codes are automatically determined."
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Handles"
    ''' <summary>
    '''  <para>Binds Deflection Criteria</para>
    ''' </summary>
    Private Sub Defl_Load()
        Try
            With Defl_Criteria

                ' A value other than the four listed leaves every static radio button as it was.
                Select Case .Static_Criteria
                    Case "None"
                        rdNone_Static.Checked = True
                    Case "Meca"
                        rdValretro_Static.Checked = True
                    Case "Height"
                        rdHeight_Static.Checked = True
                    Case "Diameter"
                        rdDia_Static.Checked = True
                End Select

                txtDia_Static.Text = .Static_Diameter
                txtHeight_Static.Text = .Static_Height


                Select Case .Vortex_Criteria
                    Case "None"
                        rdNone_Vortex.Checked = True
                    Case "Meca"
                        rdValretro_Vortex.Checked = True
                    Case "Height"
                        rdHeight_Vortex.Checked = True
                    Case "Diameter"
                        rdDia_Vortex.Checked = True
                End Select

                ' Str puts a leading space before positive numbers (for example 2.5 becomes "
                ' 2.5"); Val ignores that space when Defl_Unload reads the text back.
                txtDia_Vortex.Text = Str(.Vortex_Diameter)
                txtHeight_Vortex.Text = Str(.Vortex_Height)

            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    '''  <para>Updates the deflection criteria</para>
    ''' </summary>
    Private Sub Defl_Unload()
        Try
            With Defl_Criteria

                ' The final Else means "Diameter" is stored whenever none of the first three
                ' radios is checked, including when no radio is checked.
                If rdNone_Static.Checked Then
                    .Static_Criteria = "None"
                ElseIf rdValretro_Static.Checked Then
                    .Static_Criteria = "Meca"
                ElseIf rdHeight_Static.Checked Then
                    .Static_Criteria = "Height"
                Else
                    .Static_Criteria = "Diameter"
                End If

                ' Val reads only the leading number and gives 0 for text that does not start with
                ' one, so "12.5 m" becomes 12.5 and "abc" becomes 0.
                .Static_Height = Val(txtHeight_Static.Text)
                .Static_Diameter = Val(txtDia_Static.Text)

                If rdNone_Vortex.Checked Then
                    .Vortex_Criteria = "None"
                ElseIf rdValretro_Vortex.Checked Then
                    .Vortex_Criteria = "Meca"
                ElseIf rdHeight_Vortex.Checked Then
                    .Vortex_Criteria = "Height"
                Else
                    .Vortex_Criteria = "Diameter"
                End If

                .Vortex_Height = Val(txtHeight_Vortex.Text)
                .Vortex_Diameter = Val(txtDia_Vortex.Text)

            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub frmDesignCodes_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try

            FlagChanged = False

            ' The standards table must be bound before FindIndex runs below, because FindIndex
            ' reads cbComStandards.DataSource.
            FillComStandardsCombo()

            ' IsLoading is raised only while the combos and deflection controls are filled, and
            ' lowered again before the stored selections are applied.
            IsLoading = True
            BindAllCombo()
            Defl_Load()
            IsLoading = False

            ' These assignments use the stored values untrimmed, unlike SetComboAvalability, so a
            ' value with extra spaces leaves the combo without a selection.
            If Codes.Wind IsNot Nothing Then
                cbWind.SelectedValue = Codes.Wind
            End If

            If Codes.Stress IsNot Nothing Then
                cbStress.SelectedValue = Codes.Stress
            End If

            If Codes.Vortex IsNot Nothing Then
                cbVortex.SelectedValue = Codes.Vortex
            End If

            If Codes.Fatigue IsNot Nothing Then
                cbFatigue.SelectedValue = Codes.Fatigue
            End If

            If Codes.Seismic IsNot Nothing Then
                cbSeismic.SelectedValue = Codes.Seismic
            End If

            If Codes IsNot Nothing Then
                If Codes.Standard IsNot Nothing Then

                    ' FlagChanged stays raised while the stored standard is mapped to a row and
                    ' applied, and is cleared again once this block ends.
                    FlagChanged = True
                    StandardCode = Codes.Standard
                    ' Maps the stored standard key to the display text used in the standards
                    ' table, then selects that row's position; an unlisted key selects nothing
                    ' here.
                    Select Case StandardCode
                        Case "Code_Std_STS16"
                            cbComStandards.SelectedIndex = FindIndex(ASME_STS_1_2016)
                        Case "Code_Std_CICIND10"
                            cbComStandards.SelectedIndex = FindIndex(CICIND_2010)
                        Case "Code_Std_Indian"
                            cbComStandards.SelectedIndex = FindIndex(Indian_Standards)
                        Case "Code_Std_BSCP3"
                            cbComStandards.SelectedIndex = FindIndex(British_Standards_BS_CP3_BS_4076)
                        Case "Code_Std_BS6399"
                            cbComStandards.SelectedIndex = FindIndex(British_Standards_BS_6399_BS_4076)
                        Case "Code_Std_NBCC10"
                            cbComStandards.SelectedIndex = FindIndex(Canadian_NBCC_2010)
                        Case "Code_Std_NBCC15"
                            cbComStandards.SelectedIndex = FindIndex(Canadian_NBCC_2015)
                        Case "Code_Std_EuroCode"
                            cbComStandards.SelectedIndex = FindIndex(EuroCode_Standards)
                        Case "Code_Std_ISO13705"
                            cbComStandards.SelectedIndex = FindIndex(ISO_13705_Standard_API_560)
                        Case "Code_Std_Custom"
                            ' For the custom standard the checkbox is set with IsLoading raised,
                            ' and no standards row is chosen in this block, so the
                            ' SetValuestoCombo call below is skipped unless a row was selected
                            ' elsewhere.
                            IsLoading = True
                            chkbxCustomized.Checked = True
                            Label2.Visible = True
                            chkbxCustomized.Visible = True
                            IsLoading = False
                    End Select

                    If StandardCode <> "Code_Std_Custom" Then
                        chkbxCustomized.Checked = False
                    End If

                    If cbComStandards.SelectedItem IsNot Nothing Then
                        Dim rowView1 As DataRowView = CType(cbComStandards.SelectedItem, DataRowView)
                        Dim dr1 As DataRow = rowView1.Row
                        ' Passes the selected row's display text and its shorter tag, for example
                        ' "NBCC 2010" for the 2010 Canadian row.
                        SetValuestoCombo(dr1("Text"), dr1("Tag"))
                    End If
                End If


            End If


            FlagChanged = False

            ' The live-load grid is set up after the code selections, using the form's unit system
            ' for both initialization and loading.
            Codes.LiveLoad.CodeDesc = "Live Loads"
            With Codes.LiveLoad

                With .UserInput_Setup(Units_Form)
                    .Datagrid_Initialize(dgLiveLoad, 100, 400, 120, 75)
                    .Datagrid_Load(dgLiveLoad, Units_Form, True, False)
                End With

                SetColumnsWidth()

            End With

            ' The tracker takes its clean baseline only after every control has been filled, so
            ' values set during Load do not count as user changes.
            If IsDataChanged = False Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If


        Catch ex As Exception
            ' Load is an event handler, so errors are shown to the user instead of being rethrown.
            frmCustomMessage.ShowCustomMessage(ex, ex.Message,
                                               ValretroProjectName, Me)
        End Try
    End Sub

    Public Function FindIndex(ByVal Standard As String) As Integer
        Dim Index As Integer = 0
        Try
            Dim cbStandard_Dynamictable As Object
            Dim dv As DataView
            cbStandard_Dynamictable = cbComStandards.DataSource
            ' A DataTable binds to a combo through its DefaultView, so sorting that view also
            ' reorders the combo; the index found in the sorted copy therefore matches the combo's
            ' position.
            dv = cbStandard_Dynamictable.DefaultView
            dv.Sort = "Text ASC"
            cbStandard_Dynamictable = dv.ToTable()
            ' Returns the first match: if the target text is third in alphabetical order the
            ' result is 2. With no match, or on any exception, the result is 0, which selects the
            ' first sorted row.
            For i = 0 To cbStandard_Dynamictable.Rows.Count - 1
                If cbStandard_Dynamictable.Rows(i).Item("Text") = Standard Then
                    Index = i
                    Exit For
                End If
            Next
        Catch ex As Exception
            Return 0
        End Try
        Return Index
    End Function

    Public Sub FillComStandardsCombo()

        ' Rebuilt on each call. Text holds the display constant and Tag holds either the same
        ' constant or a shorter label such as "BS 6399 and BS 4076"; the combo shows Text and
        ' returns Tag as its value.
        dtComStandards = New DataTable
        dtComStandards.Columns.Add("Text", GetType(String))
        dtComStandards.Columns.Add("Tag", GetType(String))

        dtComStandards.Rows.Add(ASME_STS_1_2016, ASME_STS_1_2016)
        dtComStandards.Rows.Add(CICIND_2010, CICIND_2010)
        dtComStandards.Rows.Add(Indian_Standards, Indian_Standards)

        dtComStandards.Rows.Add(British_Standards_BS_CP3_BS_4076, "BS CP3 Ch V Part 2 and BS 4076")
        dtComStandards.Rows.Add(British_Standards_BS_6399_BS_4076, "BS 6399 and BS 4076")
        dtComStandards.Rows.Add(Canadian_NBCC_2010, "NBCC 2010")
        dtComStandards.Rows.Add(Canadian_NBCC_2015, "NBCC 2015")


        dtComStandards.Rows.Add(EuroCode_Standards, EuroCode_Standards)

        dtComStandards.Rows.Add(ISO_13705_Standard_API_560, "ISO 13705 (API-560)")

        With cbComStandards
            .DataSource = dtComStandards
            .DisplayMember = "Text"
            .ValueMember = "Tag"
            'For whatever reason, if Me has not been shown yet, don't use first item.
            .SelectedIndex = -1
        End With


    End Sub

    ''' <summary>
    ''' Has no Handles clause, so no control event is wired to it here.
    ''' </summary>
    Private Sub rbCustomized_CheckedChanged(sender As Object, e As EventArgs)

    End Sub


#End Region
End Class
