' Runs a modal dialog for editing one tuned-liquid-damper record (clsTLD): its top and bottom
' elevations, width, steel and fluid weights and platform flag. LaunchForm stores the record,
' elevation bounds, elevation offset and unit system, then opens the form. DampMenu_Load fills the
' text boxes from the record, or from defaults when none is set. OK_Click parses the boxes back
' into the same record. Total recomputes the combined weight each time either weight box changes.
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaUnits

Public Class frmTLD

    ''' <summary>
    ''' Unit-system key passed to every Unit_* conversion, so the text boxes show and parse values
    ''' in that system.
    ''' </summary>
    Dim _Units_Form As String
    Property Units_Form() As String
        Get
            Return _Units_Form
        End Get
        Set(ByVal Value As String)
            _Units_Form = Value
        End Set
    End Property
    ''' <summary>
    ''' Holds the caller's record by reference, so OK_Click changes the caller's object directly and
    ''' Cancel leaves it as it was.
    ''' </summary>
    Dim _TLD As clsTLD
    Property TLD() As clsTLD
        Get
            Return _TLD
        End Get
        Set(ByVal Value As clsTLD)
            _TLD = Value
        End Set
    End Property
    Dim _Elev_Max As Double
    Property Elev_Max() As Double
        Get
            Return _Elev_Max
        End Get
        Set(ByVal Value As Double)
            _Elev_Max = Value
        End Set
    End Property
    Dim _Elev_Min As Double
    Property Elev_Min() As Double
        Get
            Return _Elev_Min
        End Get
        Set(ByVal Value As Double)
            _Elev_Min = Value
        End Set
    End Property
    ''' <summary>
    ''' Added to stored elevations for display and subtracted again on save, e.g. a stored top of
    ''' 100 with Elev_Adj 5 shows as 105 and saves back as 100.
    ''' </summary>
    Dim _Elev_Adj As Double
    Property Elev_Adj() As Double
        Get
            Return _Elev_Adj
        End Get
        Set(ByVal Value As Double)
            _Elev_Adj = Value
        End Set
    End Property

    ''' <summary>
    ''' Closes without copying any text box into TLD, so edits are discarded.
    ''' </summary>
    Private Sub Cancel_Click(eventSender As Object, eventArgs As EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

    Private Sub btnEstimate_Click(eventSender As Object, eventArgs As EventArgs) Handles btnEstimate.Click

        Try

            MsgBox("This estimation is based upon the last analysis that was performed.  To improve upon this estimate, please come back and run this feature again after you have completed an analysis.  If zero is entered for top elevation, then damper will be placed near top of stack.  Otherwise, if you enter a specific elevation all other parameters will be estimted accordingly")

            Dim iMode As Short = 1

            Dim ElevTop As Single
            ' A zero top picks 10 below Elev_Max with no Elev_Adj added, e.g. Elev_Max 150 gives
            ' 140.
            If CSng(StrVal(txtTop1.Text)) = 0 Then
                ElevTop = CSng(Elev_Max - 10)
            Else
                ElevTop = CSng(Unit_Len_Big.GetValFromForm(txtTop1.Text, Units_Form))
            End If
            ' Writes the chosen top back so the user sees the elevation the estimate used.
            txtTop1.Text = Unit_Len_Big.SendStrToForm(ElevTop, Units_Form)

            Dim DampWidth As Single 'per supported elevation
            Dim Area As Single, Weight As Single
            Dim Plat As Single
            ' CheckState 1 is Checked, which scales the weight up by 20 percent.
            If chbPlat.CheckState = 1 Then Plat = 1.2 Else Plat = 1
            txtWt.Text = Unit_Wt.SendStrToForm(Weight * Area * Plat, Units_Form)

            Dim WidthRatio As Single = 1.64042 ' increase width 64% to convert from multi tech dimensions to general dimensions
            ' With a platform the width is fixed at 3.5, otherwise it is WidthRatio times
            ' DampWidth.
            If chbPlat.CheckState = 1 Then
                txtWidth1.Text = Unit_Elev.SendStrToForm(3.5, Units_Form)
            Else
                txtWidth1.Text = Unit_Elev.SendStrToForm(WidthRatio * DampWidth, Units_Form)
            End If
            ' Bottom is the top minus the width, with the width read back from its text box
            ' through StrVal.
            txtBot1.Text = Unit_Elev.SendStrToForm(ElevTop - StrVal(txtWidth1.Text), Units_Form)

        Catch ex As Exception

            ' Errors are reported and the form stays open.
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    Private Sub DampMenu_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load

        Try

            ' Damping
            With TLD
                ' A zero Top means no damper has been placed yet, so the defaults apply: top 10
                ' below Elev_Max, bottom 3 lower, width 3 and 1000 for each weight. For example,
                ' Elev_Max 150 with no offset gives top 140 and bottom 137.
                If .Top = 0 Then
                    txtTop1.Text = Unit_Elev.SendStrToForm(Elev_Max - 10 + Elev_Adj, Units_Form)
                    txtBot1.Text = Unit_Elev.SendStrToForm(Elev_Max - 10 - 3 + Elev_Adj, Units_Form)
                    txtWidth1.Text = Unit_Elev.SendStrToForm(3, Units_Form)
                    txtSteelWeight.Text = Unit_Wt.SendStrToForm(1000, Units_Form)
                    txtFluidWeight.Text = Unit_Wt.SendStrToForm(1000, Units_Form)
                    chbPlat.CheckState = CheckState.Unchecked
                Else
                    ' Only the elevations are shifted by Elev_Adj, not the width or the weights.
                    txtTop1.Text = Unit_Elev.SendStrToForm(.Top + Elev_Adj, Units_Form)
                    txtBot1.Text = Unit_Elev.SendStrToForm(.Bot + Elev_Adj, Units_Form)
                    txtWidth1.Text = Unit_Elev.SendStrToForm(.Width, Units_Form)
                    txtSteelWeight.Text = Unit_Wt.SendStrToForm(.Weight_Steel, Units_Form)
                    txtFluidWeight.Text = Unit_Wt.SendStrToForm(.Weight_Fluid, Units_Form)
                    ' Plat holds the numeric CheckState value, so it assigns straight to the check
                    ' box and back.
                    chbPlat.CheckState = .Plat
                End If
            End With
            TopUnit.Text = Unit_Elev.UnitStr(Units_Form)
            BotUnit.Text = Unit_Elev.UnitStr(Units_Form)
            WidthUnit.Text = Unit_Elev.UnitStr(Units_Form)
            WtUnit.Text = Unit_Wt.UnitStr(Units_Form)
            SteelWtUnit.Text = Unit_Wt.UnitStr(Units_Form)
            FluidWtUnit.Text = Unit_Wt.UnitStr(Units_Form)

        Catch ex As Exception

            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    Private Sub OK_Click(eventSender As Object, eventArgs As EventArgs) Handles btnOk.Click

        Try

            ' Damping
            With TLD
                ' Subtracting Elev_Adj undoes the shift added in DampMenu_Load, so opening and
                ' confirming without edits keeps the stored values.
                .Top = Unit_Elev.GetValFromForm(txtTop1.Text, Units_Form) - Elev_Adj
                .Bot = Unit_Elev.GetValFromForm(txtBot1.Text, Units_Form) - Elev_Adj
                .Width = Unit_Elev.GetValFromForm(txtWidth1.Text, Units_Form)
                .Weight_Steel = Unit_Wt.GetValFromForm(txtSteelWeight.Text, Units_Form)
                .Weight_Fluid = Unit_Wt.GetValFromForm(txtFluidWeight.Text, Units_Form)
                ' If a parse throws partway through, the fields before it are already written into
                ' TLD and the form stays open.
                .Plat = chbPlat.CheckState
            End With

            Me.Close()

        Catch ex As Exception

            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    Private Sub Top1_LostFocus(sender As Object, e As EventArgs) Handles txtTop1.LostFocus


    End Sub

    Private Sub Bot1_LostFocus(sender As Object, e As EventArgs) Handles txtBot1.LostFocus


    End Sub

    Private Sub Width1_LostFocus(sender As Object, e As EventArgs) Handles txtWidth1.LostFocus

    End Sub


    Private Sub Wt_LostFocus(sender As Object, e As EventArgs) Handles txtWt.LostFocus

    End Sub
    ''' <summary>
    ''' Fields must be set before ShowDialog, because the Load handler reads TLD, Elev_Max, Elev_Adj
    ''' and Units_Form when the dialog opens.
    ''' </summary>
    Public Sub LaunchForm(ByRef _TLD As clsTLD, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String)

        ' launch form
        Units_Form = _Units
        TLD = _TLD
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        ' Blocks until the form closes, so the caller can read the updated record right after this
        ' returns.
        Me.ShowDialog()

    End Sub

    ''' <summary>
    ''' Also fires while DampMenu_Load fills the weight boxes, so the total is set on opening.
    ''' </summary>
    Private Sub txtSteelWeight_TextChanged(sender As Object, e As EventArgs) Handles txtSteelWeight.TextChanged

        Total()

    End Sub
    Private Sub txtFluidWeight_TextChanged(sender As Object, e As EventArgs) Handles txtFluidWeight.TextChanged

        Total()

    End Sub
    ''' <summary>
    ''' Empty boxes count as zero, and the sum is written to txtWt through an implicit conversion to
    ''' text.
    ''' </summary>
    Sub Total()

        Dim Def As Double = 0

        Dim SteelWt As Decimal = If(String.IsNullOrEmpty(txtSteelWeight.Text), Def, Convert.ToDecimal(txtSteelWeight.Text))
        Dim FluidWt As Decimal = If(String.IsNullOrEmpty(txtFluidWeight.Text), Def, Convert.ToDecimal(txtFluidWeight.Text))
        Dim WeightTotal As Decimal = SteelWt + FluidWt

        txtWt.Text = WeightTotal

    End Sub

    ''' <summary>
    ''' Blocks letters only, so digits, separators and control keys such as backspace still reach
    ''' the box.
    ''' </summary>
    Private Sub txtSteelWeight_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSteelWeight.KeyPress

        If Char.IsLetter(e.KeyChar) = True Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtFluidWeight_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFluidWeight.KeyPress

        If Char.IsLetter(e.KeyChar) = True Then
            e.Handled = True
        End If

    End Sub
End Class
