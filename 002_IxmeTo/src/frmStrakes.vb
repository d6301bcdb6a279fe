' A modal dialog edits the first record of a strake collection. LaunchForm stores the caller's
' collection, elevation limits, elevation offset, diameters and unit system, makes sure index 0
' holds a record, and shows the form. On load that record is converted into display units and
' written to the text boxes, and a change tracker is created only when no unsaved changes are
' already flagged. OK validates the text, caps the top elevation, converts the text back and
' writes it into the same record. The Std button fills the boxes with default values derived from
' stack height, diameter and external refractory.
Option Strict Off
Option Explicit On
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaUnits
Imports IxmeTo.Module_Main

Partial Public Class frmStrakes
    Inherits Form

    '.PCOMMON
    '.PPLATE
    '.PPIPE

    Public Property Units_Form() As String
        Get
            Return _Units_Form
        End Get
        Set(ByVal value As String)
            _Units_Form = value
        End Set
    End Property

    ''' <summary>
    ''' The collection shared with the caller; edits made on OK land directly in it.
    ''' </summary>
    Public Property Strakes() As Module_Strake.clsStrake_Collection
        Get
            Return _Strakes
        End Get
        Set(ByVal value As Module_Strake.clsStrake_Collection)
            _Strakes = value
        End Set
    End Property

    ''' <summary>
    ''' Stack height without the offset; Std_Click treats zero as no height entered.
    ''' </summary>
    Public Property Elev_Max() As Double
        Get
            Return _Elev_Max
        End Get
        Set(ByVal value As Double)
            _Elev_Max = value
        End Set
    End Property

    Public Property Elev_Min() As Double
        Get
            Return _Elev_Min
        End Get
        Set(ByVal value As Double)
            _Elev_Min = value
        End Set
    End Property

    ''' <summary>
    ''' Elevation of the stack bottom. It is added when showing elevations and subtracted when
    ''' reading them back.
    ''' </summary>
    Public Property Elev_Adj() As Double
        Get
            Return _Elev_Adj
        End Get
        Set(ByVal value As Double)
            _Elev_Adj = value
        End Set
    End Property

    Public Property Diameters() As MecaLibrary.Riser_Diameters.clsDiameter_Collection
        Get
            Return _Diameters
        End Get
        Set(ByVal value As MecaLibrary.Riser_Diameters.clsDiameter_Collection)
            _Diameters = value
        End Set
    End Property

    Public Property Refractory() As Refractory_Module.clsRefractory_Collection
        Get
            Return _Refractory
        End Get
        Set(ByVal value As Refractory_Module.clsRefractory_Collection)
            _Refractory = value
        End Set
    End Property

#Region "Private Member Variables"
    ''' <summary>
    ''' Created in the Load handler only while IsDataChanged is False; otherwise it stays Nothing.
    ''' </summary>
    Private _ControlTracker As FormControlTracker
    Private _Units_Form As String
    Private _Strakes As New Module_Strake.clsStrake_Collection
    Private _Elev_Max As Double
    Private _Elev_Min As Double
    Private _Elev_Adj As Double
    Private _Diameters As New MecaLibrary.Riser_Diameters.clsDiameter_Collection
    ''' <summary>
    ''' Assigned only through the Refractory property, never by LaunchForm, yet Std_Click iterates
    ''' it.
    ''' </summary>
    Private _Refractory As New Refractory_Module.clsRefractory_Collection
#End Region

    ''' <summary>
    ''' The parameters share names with the private fields and hide them, so the assignments below
    ''' go through the properties.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Strakes As Module_Strake.clsStrake_Collection, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Diameters As MecaLibrary.Riser_Diameters.clsDiameter_Collection, _Units As String)
        Units_Form = _Units
        Strakes = _Strakes
        ' The Load and OK handlers work only on index 0, so a new strake is added when that slot
        ' yields Nothing.
        If Strakes(0) Is Nothing Then
            Dim strk As New Module_Strake.clsStrake
            Strakes.Add(strk)
        End If
        Diameters = _Diameters
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj

        ' Blocks until the form closes; any edits are already in the passed collection.
        Me.ShowDialog()
    End Sub

    Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub Strake_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            Dim Strk As Module_Strake.clsStrake

            'Fill in the table first
            With Strakes
                If Strakes Is Nothing = False Then
                    If Strakes(0) Is Nothing = False Then
                        'populate
                        Strk = Strakes(0)
                        ' Stored values are converted into the form's unit system. Top and Bot use
                        ' elevation units, Pitch uses the big length unit, Shape has no unit and
                        ' the rest use the length unit.
                        Top1.Text = CStr(Unit_Elev.SendStrToForm(Strk.Top, Units_Form))
                        Bot1.Text = CStr(Unit_Elev.SendStrToForm(Strk.Bot, Units_Form))
                        DP.Text = CStr(Unit_Len.SendStrToForm(Strk.Insul, Units_Form))
                        P.Text = CStr(Unit_Len_Big.SendStrToForm(Strk.Pitch, Units_Form))
                        W.Text = CStr(Unit_Len.SendStrToForm(Strk.Width, Units_Form))
                        T.Text = CStr(Unit_Len.SendStrToForm(Strk.Thick, Units_Form))
                        SO.Text = CStr(Unit_Len.SendStrToForm(Strk.StandOff, Units_Form))
                        Shape.Text = CStr(Unit_None3.SendStrToForm(Strk.Shape, Units_Form))
                        Strk = Nothing
                    End If
                End If
                ' Unit labels are set even when no record was loaded.
                unit1.Text = Unit_Elev.UnitStr(Units_Form)
                unit2.Text = Unit_Elev.UnitStr(Units_Form)
                Punit.Text = Unit_Len_Big.UnitStr(Units_Form)
                Wunit.Text = Unit_Len.UnitStr(Units_Form)
                TUnit.Text = Unit_Len.UnitStr(Units_Form)
                DPUnit.Text = Unit_Len.UnitStr(Units_Form)
                SOUnit.Text = Unit_Len.UnitStr(Units_Form)
            End With

            ' Tells the user that typed elevations include the offset.
            lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & Unit_Elev.SendStrToForm(Elev_Adj, Units_Form)

            'Control change tracking
            If IsDataChanged = False Then
                ' Snapshots the loaded values, so the dirty check in OK_Click compares against the
                ' state at load.
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            ' Errors are shown and the form stays open.
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click

        Dim Strk As Module_Strake.clsStrake
        ' Shown top minus the offset, comparable to Elev_Max. With values already in stored units,
        ' Elev_Adj 10 and Elev_Max 100, an entry of 115 gives 105. That exceeds 100, so the box is
        ' reset to 110.
        Dim TopElev As Double = Unit_Elev.GetValFromForm(Top1.Text, Units_Form) - Elev_Adj

        Try
            ' The cap is applied before validation, so it stays in the box even if a later check
            ' exits.
            If TopElev > Elev_Max Then Top1.Text = CStr(Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form))
            ' Checks use StrVal on the raw text before unit conversion. Each failure exits with
            ' the dialog open and nothing written.
            If StrVal(W.Text) = 0 Then MsgBox("Error, the width of the strake can not be zero.") : Exit Sub
            If StrVal(P.Text) = 0 Then MsgBox("Error, the pitch of the strakes can not be zero.") : Exit Sub
            If StrVal(T.Text) = 0 Then MsgBox("Error, the thickness of the strake can not be zero.") : Exit Sub
            If StrVal(Shape.Text) = 0 Then MsgBox("Error, the shape factor must be greater than zero (1.4 recommended)") : Exit Sub
            ' A shape factor under 1.4 only warns; saving continues.
            If StrVal(Shape.Text) < CSng(1.4) Then MsgBox("Warning, you have entered a shape factor less than 1.4.  An analysis will be performed using the value entered, but it is recommended that 1.4 be used.")
            With Strakes
                ' The same record the caller holds, so the assignments below need no copy back.
                Strk = .Item(0)

                Strk.Top = Unit_Elev.GetValFromForm(Top1.Text, Units_Form, True)
                Strk.Bot = Unit_Elev.GetValFromForm(Bot1.Text, Units_Form, True)
                Strk.Shape = Unit_None3.GetValFromForm(Shape.Text, Units_Form)
                Strk.Pitch = Unit_Len_Big.GetValFromForm(P.Text, Units_Form)
                Strk.Width = Unit_Len.GetValFromForm(W.Text, Units_Form)
                Strk.StandOff = Unit_Len.GetValFromForm(SO.Text, Units_Form)
                Strk.Insul = Unit_Len.GetValFromForm(DP.Text, Units_Form)
                Strk.Thick = Unit_Len.GetValFromForm(T.Text, Units_Form)


                Strk = Nothing
            End With
            'Control change tracking
            If IsDataChanged = False Then
                ' Only a pass that found no prior changes consults the tracker, matching the
                ' condition under which Load created it. Once set here, IsDataChanged is never
                ' cleared.
                If _ControlTracker.IsDirty = True Then
                    IsDataChanged = True
                End If
            End If
            ' Reached only when every conversion succeeded; an exception keeps the form open.
            Me.Close()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try


    End Sub

    ''' <summary>
    ''' Only the text boxes are filled; nothing reaches the record until OK is pressed.
    ''' </summary>
    Private Sub Std_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Std.Click
        Dim Dia As Double
        Dim InsulThk As Double
        Dim Ref As Refractory_Module.clsRefractory
        Static bu As Single

        Try
            If Elev_Max = 0 Then MsgBox("The strake calculations are dependent upon the Stack Height, and currently there is not a height entered.") : Exit Sub
            Top1.Text = CStr(Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form))
            ' Looks up the diameter at the shown top elevation, with the offset. The result serves
            ' only for the zero tests that follow.
            bu = Diameters.FindDia(Elev_Max + Elev_Adj) * 12 'Convert to inches

            ' Falls back to a lookup at Elev_Max without the offset before giving up.
            If bu = 0 Then
                'PROBABLY NOT DIAMETER AT ELEVATION OF MAX HEIGHT, SO TRY
                'TO GET ONE AT ELEV_MAX, AND GIVE IT ENOUGH STRAKE.
                bu = Diameters.FindDia(Elev_Max)
                If bu = 0 Then
                    MsgBox("The strake calculations are dependent upon diamter, and currently there are no diameters entered.  Please enter a diamter and then return this screen.")
                    Exit Sub
                End If
            End If

            If bu = 0 Then MsgBox("Standards strakes can not be designed, because there is not a diameter enter.  Please enter a diamter and then come back to this screen.") : Exit Sub
            ' Strakes span the upper third of the stack. Elev_Max 90 and Elev_Adj 10 give a shown
            ' top of 100 and a bottom of 70.
            Bot1.Text = CStr(Unit_Elev.SendStrToForm((2 / 3) * Elev_Max + Elev_Adj, Units_Form))
            Shape.Text = "1.4"
            ' Looked up at Elev_Max without the offset. A diameter of 6 gives a pitch of 30 and a
            ' width of 0.1 × 6 × 12 = 7.2.
            Dia = Diameters.FindDia(Elev_Max)
            P.Text = CStr(Unit_Len_Big.SendStrToForm(Dia * 5, Units_Form))
            W.Text = CStr(Unit_Len.SendStrToForm(0.1 * Dia * 12, Units_Form))
            ' Fixed thickness in stored length units, independent of diameter.
            T.Text = CStr(Unit_Len.SendStrToForm(0.109, Units_Form))
            SO.Text = CStr(Unit_Len.SendStrToForm(0, Units_Form))

            'Estimate the insulation or rainshield thickness
            InsulThk = 0 ' Default 0 inches of insulation or rainshield
            ' InsulThk was just set to 0, so this branch always runs.
            If InsulThk = 0 Then
                'Default, but first check to see if we have any Refractory above and below these elevations.
                InsulThk = 0  '0 inches
                ' Keeps the largest thickness among external refractory entries with positive
                ' thickness. An entry qualifies when its top is at or below the strake top, or its
                ' bottom is at or above the strake bottom. Strake limits are re-read from the
                ' boxes just filled, minus the offset. An entry with top 50 against a strake top
                ' of 100 qualifies.
                For Each Ref In Refractory
                    With Ref
                        If .Thickness > 0 Then
                            If .Location = "External" Then
                                'first check to see if the strake falls outside of any refractory
                                Dim Elev_T As Double = Unit_Elev.GetValFromForm(Top1.Text, Units_Form) - Elev_Adj
                                Dim Elev_B As Double = Unit_Elev.GetValFromForm(Bot1.Text, Units_Form) - Elev_Adj
                                If .Top_Elev <= Elev_T Or .Bot_Elev >= Elev_B Then
                                    'The refractory is either above or below the strake, so need to look at it.
                                    If .Thickness > InsulThk Then InsulThk = .Thickness
                                End If
                            End If
                        End If
                    End With
                Next
            End If
            ' Assigned without SendStrToForm, through the implicit string conversion that Option
            ' Strict Off allows.
            DP.Text = InsulThk

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' This and the following LostFocus handlers have empty bodies, so leaving a field runs no
    ''' checks; validation happens only in OK_Click.
    ''' </summary>
    Private Sub Top1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Top1.LostFocus

    End Sub

    Private Sub Bot1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Bot1.LostFocus
    End Sub

    Private Sub Shape_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Shape.LostFocus
    End Sub

    Private Sub DP_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DP.LostFocus
    End Sub

    Private Sub P_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles P.LostFocus
    End Sub

    Private Sub W_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles W.LostFocus
    End Sub

    Private Sub T_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles T.LostFocus
    End Sub

    Private Sub SO_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SO.LostFocus
    End Sub
End Class
