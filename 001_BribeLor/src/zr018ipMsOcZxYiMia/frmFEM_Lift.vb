' Modal dialog that edits the lift-analysis inputs held in a clsLift object, plus the analysis
' element size kept in the settings. ShowLiftInput stores the lift object, maximum lift length,
' elevation references, codes, diameters, settings and unit system through the accessors, then
' opens the dialog. The Load handler fills zero or missing values with defaults and writes them to
' the controls. The OK handler validates the controls and writes them back into the object
' returned by GetLiftData. Elevations are shown shifted by the reference adjustment and shifted
' back on save, and a FormControlTracker snapshot taken at load decides whether OK raises the
' global data-changed flag.
Option Strict On
Option Explicit On

Imports MecaLibrary
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.Meca_RefElevs
Imports MecaLibrary.Riser_Thickness
Imports MecaLibrary.Riser_Diameters
Imports IxmeTo
Imports IxmeTo.Module_Lift
Imports IxmeTo.Module_Codes
Imports IxmeTo.Module_Main
Imports BribeLor.Classes_Settings
Imports BribeLor.Routines
Imports IxmeTo.Tracker_Module
Imports vb = Microsoft.VisualBasic

Namespace zr018ipMsOcZxYiMia
Friend Class frmFEM_Lift

    ''' <summary>
    ''' Unit system string, compared with MecaUS and passed to every unit conversion on the form.
    ''' </summary>
    Private m_Units As String

    Private c_Lift As New clsLift
    ''' <summary>
    ''' Upper bound for LiftUpr, taken from the dblLongLength argument; the lower bound is 0.
    ''' </summary>
    Private pLongLength As Double

    Private c_RefElevs As clsRefElevs
    Private c_Codes As clsCodes

    Private c_Diams As New clsDiameter_Collection

    ''' <summary>
    ''' Set True by Cancel and False by OK; callers read it through GetIsModified.
    ''' </summary>
    Private pCancel As Boolean

    ''' <summary>
    ''' Created only in Load, and only when the global IsDataChanged flag was still false.
    ''' </summary>
    Private m_FormTracker As FormControlTracker

    Private pSettings_Analysis As clsSettings_Analysis

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cancel.Click
        Me.SetIsModified(True)
        Me.Close()
    End Sub

    Private Sub frmFEM_Lift_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            ' This local shadows the field but refers to whatever GetLiftData returns, so the
            ' defaults below are assigned to the stored lift data.
            Dim c_Lift As clsLift = Me.GetLiftData()

            If c_Lift.ImpactFac = 0 Then
                c_Lift.ImpactFac = 1.5
            End If

            ' Out-of-range upper limits are clamped, e.g. with a maximum of 100, a stored 0 or 120
            ' becomes 100.
            If c_Lift.LiftUpr = 0 Or c_Lift.LiftUpr > Me.GetMaxLift() Then
                c_Lift.LiftUpr = Me.GetMaxLift()
            End If

            ' Stored elevations are relative; the display adds Elev_Adj, e.g. LiftUpr 50 with
            ' Elev_Adj 10 shows 60, and OK subtracts 10 again.
            txtUpr.Text = Unit_Elev.SendStrToForm(c_Lift.LiftUpr + Me.GetElevationRefs().Elev_Adj, Me.Units)
            txtLwr.Text = Unit_Elev.SendStrToForm(c_Lift.LiftLwr + Me.GetElevationRefs().Elev_Adj, Me.Units)
            txtImpFac.Text = Unit_None3.SendStrToForm(c_Lift.ImpactFac, Me.Units)

            Dim strUnit As String = Unit_Elev.UnitStr(Me.Units)

            Me.Label4.Text = strUnit
            Me.LowerLabel.Text = strUnit
            Me.UpperLabel.Text = strUnit

            Dim dblDiam As Double

            ' The stress factor is chosen only when none is stored, keyed on the stress code
            ' string; ISO13705 uses 1.0 for the Alternate method and 1.5 otherwise, and unknown
            ' codes get 1.0.
            If c_Lift.StressFac = 0 Then

                Select Case Me.GetCodes().Stress
                    Case "73.805"
                        c_Lift.StressFac = 1.5
                    Case "73.810"
                        c_Lift.StressFac = 1.1
                    Case "1369"
                        c_Lift.StressFac = 1.8
                    Case "ISO13705"
                        If Me.GetCodes().Stress_ISO13705.Method = "Alternate" Then
                            c_Lift.StressFac = 1.0
                        Else
                            c_Lift.StressFac = 1.5
                        End If
                    Case Else
                        c_Lift.StressFac = 1.0
                End Select
            End If

            ' The default offset is the radius at the lower lift elevation plus 0.5, e.g. a
            ' diameter of 12 gives 6.5; it applies only to negative offsets, so a stored 0 is
            ' kept.
            dblDiam = Me.Diameters.FindDia(c_Lift.LiftLwr) / 2

            If c_Lift.LwrRadOffset < 0 Then
                c_Lift.LwrRadOffset = dblDiam + 0.5
            End If

            txtOffset.Text = Unit_Len_Big.SendStrToForm(c_Lift.LwrRadOffset, Me.Units)

            txtSF.Text = Unit_None3.SendStrToForm(c_Lift.StressFac, Me.Units)

            If c_Lift.LiftAngles = 0 Then
                c_Lift.LiftAngles = 3
            End If

            ' Default is 3, and any stored value outside 1 to 4 also selects the third option.
            Select Case c_Lift.LiftAngles
                Case 1
                    optLift1.Checked = True
                Case 2
                    optLift2.Checked = True
                Case 3
                    optLift3.Checked = True
                Case 4
                    optLift4.Checked = True
                Case Else
                    optLift3.Checked = True
            End Select

            ' Zero deflection limits default to 200.
            If c_Lift.DeflBeam = 0 Then
                c_Lift.DeflBeam = 200
            End If

            If c_Lift.DeflCant = 0 Then
                c_Lift.DeflCant = 200
            End If

            txtDeflBeam.Text = Unit_None1.SendStrToForm(c_Lift.DeflBeam, Me.Units)
            txtDeflCant.Text = Unit_None1.SendStrToForm(c_Lift.DeflCant, Me.Units)

            If c_Lift.UseImpact = False Then
                optDead.Checked = True
            Else
                optImpact.Checked = True
            End If

            Me.txtElemSize.Text = Unit_Len_Big.SendStrToForm(Me.Settings.Element_Size, Me.Units)
            Me.ElevationAdjustLabel.Text = Me.GetElevationRefs().Elev_Adj_Note(Me.Units)

            c_Lift = Nothing

            ' The snapshot is taken after all controls are filled, so the defaults written above
            ' do not count as user edits.
            If Not IxmeTo.Tracker_Module.IsDataChanged Then
                Me.m_FormTracker = New FormControlTracker(Me)
                Me.m_FormTracker.MarkAsClean()
            End If

            lblMinElem.Text = "Element Size" & Unit_Len.UnitParenthesisStr(Me.Units)

            ' The element-size hint changes with the unit system.
            If Me.Units = MecaUS Then
                Me.lblMinElemRec.Text = "Recommend size equal to 10 to 20 in"
            Else
                Me.lblMinElemRec.Text = "Recommend size equal to 250 to 500 mm"
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OkButton.Click
        Try
            Dim c_Lift As clsLift = Me.GetLiftData()
            Dim dblDiam As Double


            With c_Lift
                ' The impact factor and deflection limits are parsed with StrVal, not through a
                ' unit converter.
                .ImpactFac = StrVal(txtImpFac.Text)
                .LiftUpr = Unit_Elev.GetValFromForm(txtUpr.Text, Me.Units) - Me.GetElevationRefs().Elev_Adj
                .LiftLwr = Unit_Elev.GetValFromForm(txtLwr.Text, Me.Units) - Me.GetElevationRefs().Elev_Adj

                ' ElevMatch compares in single precision, so a value that only differs from the
                ' limit by rounding is snapped to the exact maximum before the range check.
                If ElevMatch(CSng(.LiftUpr), CSng(Me.GetMaxLift())) Then
                    .LiftUpr = Me.GetMaxLift()
                End If

                ' Exit Sub skips Close, so the dialog stays open for correction; the values
                ' assigned above this point have already been written.
                If .LiftUpr > Me.GetMaxLift() Then
                    MsgBox("Lift Upper Limit can not exceed end of the shielding." & _
                           "  It will be changed to the maximum allowed.")

                    Exit Sub
                End If

                ' Near-zero lower limits are snapped to exactly 0 before the negative check.
                If ElevMatch(CSng(.LiftLwr), 0) Then
                    .LiftLwr = 0
                End If

                If .LiftLwr < 0 Then
                    MsgBox("Lift Lower Limit can not be less than pipe end Element." & _
                           "  It will be changed to the minimum allowed 0.0 ft.")

                    Exit Sub
                End If

                AppState.GlobalState.YOffset = 2

                .StressFac = Unit_None3.GetValFromForm(txtSF.Text, Me.Units)

                .LwrRadOffset = Unit_Len_Big.GetValFromForm(txtOffset.Text, Me.Units)

                ' The radius is recomputed from the newly entered lower elevation.
                dblDiam = Me.Diameters.FindDia(.LiftLwr) / 2

                If .LwrRadOffset < 0 Then
                    .LwrRadOffset = dblDiam + 0.5
                End If

                ' When none of the first three options is checked, four lift angles are stored.
                If optLift1.Checked Then
                    .LiftAngles = 1
                ElseIf optLift2.Checked Then
                    .LiftAngles = 2
                ElseIf optLift3.Checked Then
                    .LiftAngles = 3
                Else
                    .LiftAngles = 4
                End If

                .DeflBeam = StrVal(txtDeflBeam.Text)
                .DeflCant = StrVal(txtDeflCant.Text)

                If optDead.Checked Then
                    .UseImpact = False
                Else
                    .UseImpact = True
                End If
            End With

            ' Marks the dialog as not cancelled.
            Me.SetIsModified(False)

            ' The tracker is consulted only while the global flag is still false, which is the
            ' only case in which Load created it.
            If Not IsDataChanged Then
                If Me.m_FormTracker.IsDirty Then
                    IsDataChanged = True
                End If
            End If

            ' Element size is saved only after all validation passes, so an early exit leaves
            ' Settings unchanged.
            Me.Settings.Element_Size = Unit_Len_Big.GetValFromForm(txtElemSize.Text, Me.Units)

            Me.Close()

            c_Lift = Nothing

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try

    End Sub


    ''' <summary>
    ''' All setters run before ShowDialog because the Load handler reads them; the call blocks until
    ''' the dialog closes.
    ''' </summary>
    Public Sub ShowLiftInput(ByRef c_Lift As IxmeTo.Module_Lift.clsLift, _
                             ByVal dblLongLength As Double, _
                             ByVal oRefElevs As clsRefElevs, _
                             ByVal oCodes As clsCodes, _
                             ByVal oDiameters As clsDiameter_Collection, _
                             ByRef Settings_Analysis As clsSettings_Analysis, _
                             ByRef strUnits As String)

        Me.Units = strUnits
        Me.SetLiftData(c_Lift)
        Me.SetMaxLift(dblLongLength)
        Me.SetElevationRefs(oRefElevs)

        Me.SetCodes(oCodes)
        Me.Diameters = oDiameters
        Me.Settings = Settings_Analysis

        Me.ShowDialog()
    End Sub

    Public Property Units As String
        Get
            Return m_Units
        End Get
        Set(value As String)
            m_Units = value
        End Set
    End Property

    Public Function GetLiftData() As IxmeTo.Module_Lift.clsLift
        GetLiftData = c_Lift
    End Function

    Public Sub SetLiftData(value As IxmeTo.Module_Lift.clsLift)
        c_Lift = value
    End Sub

    ''' <summary>
    ''' Upper limit used both to clamp at load and to reject values on OK.
    ''' </summary>
    Public Function GetMaxLift() As Double
        GetMaxLift = pLongLength
    End Function

    Public Sub SetMaxLift(value As Double)
        pLongLength = value
    End Sub

    Public Function GetElevationRefs() As MecaLibrary.Meca_RefElevs.clsRefElevs
        GetElevationRefs = c_RefElevs
    End Function

    Public Sub SetElevationRefs(value As MecaLibrary.Meca_RefElevs.clsRefElevs)
        c_RefElevs = value
    End Sub

    Public Function GetCodes() As IxmeTo.Module_Codes.clsCodes
        GetCodes = c_Codes
    End Function

    Public Sub SetCodes(value As IxmeTo.Module_Codes.clsCodes)
        c_Codes = value
    End Sub

    Public Property Diameters As MecaLibrary.Riser_Diameters.clsDiameter_Collection
        Get
            Diameters = c_Diams
        End Get
        Set(value As MecaLibrary.Riser_Diameters.clsDiameter_Collection)
            c_Diams = value
        End Set
    End Property

    ''' <summary>
    ''' Returns True after Cancel and False after a successful OK.
    ''' </summary>
    Public Function GetIsModified() As Boolean
        GetIsModified = pCancel
    End Function

    Public Sub SetIsModified(value As Boolean)
        pCancel = value
    End Sub

    Public Property Settings As BribeLor.Classes_Settings.clsSettings_Analysis
        Get
            Settings = pSettings_Analysis
        End Get
        Set(value As BribeLor.Classes_Settings.clsSettings_Analysis)
            pSettings_Analysis = value
        End Set
    End Property
End Class
End Namespace
