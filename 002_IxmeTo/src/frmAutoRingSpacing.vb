' A modal dialog that proposes a stiffening-ring spacing for the stretch of a stack between a top
' and a bottom elevation. Launch_Form loads the caller's elevations, diameter and thickness
' collections, code settings and unit string into the form, shows it, then writes the edited
' elevations and spacing back through its ByRef arguments. Loading the form, leaving either
' elevation box and confirming a manual outside diameter all run Update_Recommended_Spacing. That
' method reads the elevations again, picks the governing diameter and thickness, shows both code
' minimums and fills the spacing box from the selected standard.
Imports MecaLibrary
Imports MecaLibrary.MecaUnits
Public Class frmAutoRingSpacing

    Public Elev_Min As Double = 0
    Public Elev_Max As Double = 0
    Public Elev_Adj As Double = 0
    Dim StackOD As Double
    Public Cancelled As Boolean
    Public Property Units_Form As String
    Public Property Diameters As MecaLibrary.Riser_Diameters.clsDiameter_Collection
    Public Property Thickness As MecaLibrary.Riser_Thickness.clsThickness_Collection
    Public Property Spacing As Double
    Public Property Codes As New clsCodes
    ''' <summary>
    ''' A manually entered maximum outside diameter, used only when no diameter is found at either
    ''' elevation; zero means none has been entered, and OK and Cancel reset it to zero.
    ''' </summary>
    Dim ODMan As Double

#Region "Subs and Functions"

    Public Sub Form_Load() Handles MyBase.Load

        Try
            lblTopElev.Text = "Top Elevation " & MecaLibrary.MecaUnits.Unit_Elev.UnitParenthesisStr(Units_Form)
            lblBotElev.Text = "Bottom Elevation " & MecaLibrary.MecaUnits.Unit_Elev.UnitParenthesisStr(Units_Form)
            lblRingSpacing.Text = "Ring Spacing " & MecaLibrary.MecaUnits.Unit_Elev.UnitParenthesisStr(Units_Form)
            txtTopElev.Text = MecaUnits.Unit_Elev.SendStrToForm(Elev_Max, Units_Form, False, False)
            txtBotElev.Text = MecaUnits.Unit_Elev.SendStrToForm(Elev_Min, Units_Form, False, False)
            Update_Recommended_Spacing()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnSTS_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Launch_Form copies the text boxes back whether or not the dialog was cancelled, so callers
    ''' tell the two outcomes apart only by Cancelled.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ODMan = 0
        Me.Close()
        Cancelled = True
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ODMan = 0
        Cancelled = False
        Me.Close()
    End Sub

    Private Sub txtTopElev_LostFocus(sender As Object, e As EventArgs) Handles txtTopElev.LostFocus
        Try
            Update_Recommended_Spacing()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub txtBotElev_LostFocus(sender As Object, e As EventArgs) Handles txtBotElev.LostFocus
        Try
            Update_Recommended_Spacing()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Public Sub Launch_Form(ByRef _TopElev As Double, ByRef _BotElev As Double, ByRef _Spacing As Double, ByRef _Diameters As MecaLibrary.Riser_Diameters.clsDiameter_Collection, ByRef _Thickness As MecaLibrary.Riser_Thickness.clsThickness_Collection, ByRef _Codes As clsCodes, _Units As String)
        Elev_Max = _TopElev
        Elev_Min = _BotElev
        Diameters = _Diameters
        Thickness = _Thickness
        Spacing = _Spacing
        Codes = _Codes
        Units_Form = _Units

        ' Blocks until the form closes; a form shown with ShowDialog is hidden rather than
        ' disposed on Close, so its text boxes can still be read below.
        Me.ShowDialog()

        _TopElev = MecaUnits.Unit_Elev.GetValFromForm(Me.txtTopElev.Text, Units_Form, False)
        _BotElev = MecaUnits.Unit_Elev.GetValFromForm(Me.txtBotElev.Text, Units_Form, False)
        _Spacing = MecaUnits.Unit_Elev.GetValFromForm(Me.txtRingSpacing.Text, Units_Form, False)

    End Sub

    Private Sub Update_Recommended_Spacing()
        Try


            Elev_Max = MecaLibrary.MecaUnits.Unit_Elev.GetValFromForm(txtTopElev.Text, Units_Form, False)
            Elev_Min = MecaLibrary.MecaUnits.Unit_Elev.GetValFromForm(txtBotElev.Text, Units_Form, False)

            ' The larger end diameter governs, and its own end supplies the thickness; when the
            ' two diameters are equal, the top-end thickness is taken first.
            Dim Dia_Top As Double = Diameters.FindDia(Elev_Max, Thickness, False)
            Dim Dia_Bot As Double = Diameters.FindDia(Elev_Min, Thickness, False)
            Dim Thk_Top As Double = Thickness.FindThk(Elev_Max)
            Dim Thk_Bot As Double = Thickness.FindThk(Elev_Min)
            Dim Dia_Max As Double = Math.Max(Dia_Top, Dia_Bot)
            Dim Thk_Use As Double

            If Dia_Max = Dia_Top Then
                Thk_Use = Thk_Top
            Else
                Thk_Use = Thk_Bot
            End If

            ' With equal diameters but different thicknesses the thinner wall is used, for example
            ' 0.25 rather than 0.375.
            If Dia_Top = Dia_Bot And Thk_Top <> Thk_Bot Then
                Thk_Use = Math.Min(Thk_Top, Thk_Bot)
            End If

            ' A zero thickness would make OD / Thk divide by zero in Oval_Static_Lmax, so a
            ' fallback is used instead.
            If Thk_Use = 0.0 Then
                Thk_Use = 0.125
            End If

            ' When no diameter is found, the manual-entry group is shown with a default of 3, and
            ' this pass computes spacings from a zero diameter until a manual value is confirmed.
            If Dia_Max = 0 Then
                If ODMan = 0 Then
                    gpODMan.Visible = True
                    txtODMan.Text = MecaUnits.Unit_Len_Big.SendStrToForm(3, Units_Form, False, False)
                    lblODMan.Text = "Max OD " & MecaUnits.Unit_Len_Big.UnitParenthesisStr(Units_Form)
                Else
                    Dia_Max = ODMan
                End If
            Else
                gpODMan.Visible = False
            End If

            Dim STS_Min As Double = MinStiffSpacing(Dia_Max)
            Dim CICIND_Min As Double = Oval_Static_Lmax(Dia_Max, Thk_Use / 12)
            lblSTS.Text = "ASME STS-1: " & MecaUnits.Unit_Elev.SendStrToForm(STS_Min, Units_Form, True, False)
            lblCICIND.Text = "CICIND 2010: " & MecaUnits.Unit_Elev.SendStrToForm(CICIND_Min, Units_Form, True, False)
            ' Any standard other than the two CICIND entries falls back to the STS minimum.
            Select Case Codes.Standard
                Case "Code_Std_STS16"
                    Spacing = STS_Min
                Case "Code_Std_CICIND10", "Code_Std_CICIND99"
                    Spacing = CICIND_Min
                Case Else
                    Spacing = STS_Min
            End Select

            txtRingSpacing.Text = MecaUnits.Unit_Len_Big.SendStrToForm(Spacing, Units_Form, False, False)

        Catch ex As Exception
            ' Errors pass up to the calling event handler, which shows them in a message.
            Throw ex
        End Try


    End Sub

    ''' <summary>
    ''' L_max = 0.56 · OD · √(OD / Thk); for example, OD 10 with Thk 0.025 gives √400 = 20, so 0.56
    ''' · 10 · 20 = 112.
    ''' </summary>
    Public Function Oval_Static_Lmax(OD As Double, Thk As Double) As Double

        Dim L_Max As Double = OD * 0.56 * (OD / Thk) ^ 0.5

        Return L_Max

    End Function

    ''' <summary>
    ''' The Double diameter is narrowed to Single, and the spacing is a multiple of it chosen by
    ''' band: up to 3.5 it is ×5, up to 8.5 it is ×3, up to 18 it is ×2, and above that ×1.5. For
    ''' example, 6 gives 18 and 20 gives 30.
    ''' </summary>
    Public Function MinStiffSpacing(Dia As Single) As Single
        If Dia <= 3.5 Then
            Return 5 * Dia
        ElseIf Dia > 3.5 And Dia <= 8.5 Then
            Return 3 * Dia
        ElseIf Dia > 8.5 And Dia <= 18 Then
            Return 2 * Dia
        Else
            Return 1.5 * Dia
        End If

    End Function


    Private Sub btnOKMan_Click(sender As Object, e As EventArgs) Handles btnOKMan.Click
        Try
            ODMan = MecaUnits.Unit_Len_Big.GetValFromForm(txtODMan.Text, Units_Form, False)
            ' A non-positive value leaves the group visible and the spacing unchanged, so the user
            ' can retry.
            If ODMan <= 0 Then
                MsgBox("Please entere a value > 0")
                Exit Sub
            End If
            gpODMan.Visible = False
            Update_Recommended_Spacing()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub
#End Region


End Class
