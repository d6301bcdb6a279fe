' Event handlers for the baseplate input form: a material lookup, a "Standard" action that
' proposes baseplate dimensions, drawing refresh, OK, print and cancel, plus an error callback for
' uCalc. The "Standard" action takes a stack diameter and a bolt diameter, finds a row in fixed
' size tables, derives plate, bolt-circle, gusset and pad sizes, and writes them into the text
' boxes for the baseplate type chosen in cmbBaseplateTypes. Units_Form is the shared state that
' decides, everywhere here, whether values are formatted for "ENGLISH" or for the other unit
' system. OK and Drawings both go through BPUpdateParams before anything else happens. Option
' Strict Off is what lets numeric literals be assigned straight to Text properties further down.
Option Strict Off
Imports MecaLibrary
Imports System.Drawing.Printing
Imports devDept.Geometry.HLR


Partial Public Class frmBaseplate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the current material name and temperatures into frmMatLookup. If the user does not
    ''' cancel, it overwrites the temperature, yield, modulus and density boxes and the material
    ''' spec with the values the lookup put into MatlClass.
    ''' </summary>
    Private Sub cmdLookup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdLookup.Click
        Try
            Dim CurrentTempC, CurrentTempH As Double
            Dim CurrentMatlName As String
            Dim CurrentFyC, CurrentFyH, CurrentEc, CurrentEh, CurrentDensity As Double
            Dim MatlForm As frmMatLookup
            Dim MatlClass As New Riser_Material.clsRisMatl
            Dim Canceled As Boolean
            With Me
                ' Each text box is parsed into a local before the lookup opens, so the dialog
                ' starts from the values now on screen.
                CurrentTempC =  StrVal(.txtTempC.Text)
                CurrentTempH =  StrVal(.txtTempH.Text)
                CurrentMatlName = .txtBPMatl.Text
                CurrentFyC =  StrVal(.txtFyC.Text)
                CurrentFyH =  StrVal(.txtFyH.Text)
                CurrentEc =  StrVal(.txtEc.Text)
                CurrentEh =  StrVal(.txtEh.Text)
                CurrentDensity =  StrVal(.txtDens.Text)
            End With
            MatlForm = New frmMatLookup
            ' Canceled and MatlClass are read back after this call, so the lookup form's answer
            ' reaches this handler only through them.
            MatlForm.Launch_Form(CurrentMatlName, CurrentTempH, CurrentTempC, MatlClass, Canceled, Units_Form)
            ' On cancel every field stays as it was. Nothing below runs, including the material
            ' name.
            If Not Canceled Then
                With Me
                    With MatlClass
                        ' Each stored value is formatted through its unit helper with Units_Form,
                        ' so the boxes show the form's current unit system.
                        txtTempC.Text = Unit_Temperature.SendStrToForm(.Cold_Temp, Units_Form)
                        txtTempH.Text = Unit_Temperature.SendStrToForm(.Hot_Temp, Units_Form)
                        txtFyC.Text = Unit_Stress.SendStrToForm(.Cold_Fy, Units_Form)
                        txtFyH.Text = Unit_Stress.SendStrToForm(.Hot_Fy, Units_Form)
                        txtEc.Text = Unit_Stress.SendStrToForm(.Cold_E, Units_Form)
                        txtEh.Text = Unit_Stress.SendStrToForm(.Hot_E, Units_Form)
                        txtDens.Text = Unit_Density.SendStrToForm(.Density, Units_Form)
                        ' This box is reset to 0.3 on every accepted lookup, whatever material is
                        ' chosen. The number becomes text implicitly because Option Strict is Off.
                        txtPois.Text = 0.3
                        Me.txtBPMatl.Text = .Spec
                    End With
                End With
            End If
        Catch exception As Exception
            ' Any failure while parsing, showing the lookup or formatting is reported in the
            ' shared message box and leaves the form open.
            frmCustomMessage.ShowCustomMessage(exception,  exception.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Callback that receives a uCalc handle and shows the parser's error number, its enum name,
    ''' expression, message, symbol and location. Answering No stops further boxes. Yes or Cancel
    ''' keep them coming.
    ''' </summary>
    Public Sub MyErrorHandler(ByVal uCalcHandle As IntPtr)
        Try
            ' A Static local keeps its value between calls. Once it is cleared, the box stays off
            ' for the rest of this form instance's life.
            Static boolFlag As Boolean = True
            Dim uc As uCalcNET.uCalc = New uCalcNET.uCalc(uCalcHandle)

            ' When the flag is off the callback does nothing, so later uCalc errors pass without a
            ' message.
            If boolFlag Then
                Dim rspn As MsgBoxResult = MsgBox("uCalc Error (this message box is part of the demo)" & vbCr & vbCr _
                    & "Error Number: " & Str(uc.ErrorNumber()) & "  [" & System.Enum.GetName(GetType(uCalcNET.ErrorNumberEnum), uc.ErrorNumber()) & "]" & vbCr _
                    & "Bad expression: " & uc.ErrorExpression() & vbCr _
                    & "Error handler message: " & uc.ErrorMessage() & vbCr _
                    & "Offending symbol: " & uc.ErrorSymbol() & vbCr _
                    & "Error Location: " & Str(uc.ErrorLocation()) & vbCr & vbCr _
                    & "See MyErrorHandler(), in MyFunctions.vb, for error handler source code." & vbCr & vbCr _
                    & "Show this message next time?", MsgBoxStyle.YesNoCancel, "uCalc Error (this message box is part of the demo)")

                ' Only an explicit No turns the box off. Cancel counts the same as Yes.
                If rspn = MsgBoxResult.No Then boolFlag = False
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Proposes standard dimensions. It gets a stack diameter, requires a baseplate type, asks
    ''' frmBaseplateMenu for the bolt diameter, and after the user confirms an overwrite, fills the
    ''' active type's fields from the tables below.
    ''' </summary>
    Private Sub cmdStd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStd.Click
        Try
            Dim Dia As Double
            ' The value from Diameters.FindDia is scaled by 12 before use. A result of zero or
            ' less means no diameter was found, and the user is asked for one instead.
            Dia = Diameters.FindDia(0.01, Nothing, False) * 12
            If Dia <= 0 Then
                ' The prompt's label carries the unit text for Units_Form. The entered value goes
                ' through Unit_Len_Big and is also scaled by 12.
                Dim frmNewForm = New frmInput
                frmNewForm.Launch_Form("OD", "Stack OD " & Unit_Len_Big.UnitParenthesisStr(Units_Form))
                Dia = Unit_Len_Big.GetValFromForm(CType(frmNewForm.ParamValue, String), Units_Form, False) * 12
                ' A blank or zero entry ends the action quietly. A negative entry passes this test
                ' but then fails the Dia > 0 check below, so nothing is written either way.
                If Dia = 0 Then
                    Exit Sub
                End If
            End If

            ' Arrays are sized 0 to 14 or 0 to 17, but only indexes from 1 are filled. Element 0
            ' stays at 0 and is read only if no table row matches.
            If Dia > 0 Then
                Dim BPOD(14) As Single
                Dim AD(14) As Single
                Dim ABT(14) As Single
                Dim D3(14) As Single
                Dim F1(14) As Single
                Dim F(14) As Single
                Dim Dbh(14) As Single
                Dim BS(14) As Single
                Dim DFC(17) As Single
                Dim PFC(17) As Single
                Dim T30(14) As Single
                Dim TT(17) As Single
                Dim PlSTPD(14) As Single
                Dim PlSTPW(14) As Single
                Dim PlSTPT(14) As Single
                Dim T As Single
                Dim Dpf, Dlo, Dbc, Wg, Hg, Atp, tp, Wp, Pt, Dhole, Pdh, Dbolt As Single
                ' nominal pipe size data 
                BPOD(1) = 0.75 : D3(1) = 2.25 : AD(1) = 4 : ABT(1) = 3 : F1(1) = 0.5 : Dbh(1) = 1.125 : F(1) = 1.25
                PlSTPD(1) = 4 : PlSTPW(1) = 3.5 : PlSTPT(1) = 0.625
                BPOD(2) = 1 : D3(2) = 2.25 : AD(2) = 4 : ABT(2) = 3 : F1(2) = 0.5 : Dbh(2) = 1.125 : F(2) = 1.5
                PlSTPD(2) = 4 : PlSTPW(2) = 3.5 : PlSTPT(2) = 0.625
                BPOD(3) = 1.125 : D3(3) = 2.25 : AD(3) = 4 : ABT(3) = 3 : F1(3) = 0.5 : Dbh(3) = 1.25 : F(3) = 1.625
                PlSTPD(3) = 4 : PlSTPW(3) = 3.5 : PlSTPT(3) = 0.625
                BPOD(4) = 1.25 : D3(4) = 2.25 : AD(4) = 4 : ABT(4) = 3 : F1(4) = 0.5 : Dbh(4) = 1.375 : F(4) = 1.75
                PlSTPD(4) = 4 : PlSTPW(4) = 3.5 : PlSTPT(4) = 0.75
                BPOD(5) = 1.375 : D3(5) = 2.25 : AD(5) = 4.125 : ABT(5) = 3.5 : F1(5) = 0.5 : Dbh(5) = 1.5 : F(5) = 1.875
                PlSTPD(5) = 4 : PlSTPW(5) = 3.5 : PlSTPT(5) = 0.75
                BPOD(6) = 1.5 : D3(6) = 2.25 : AD(6) = 4.25 : ABT(6) = 3.5 : F1(6) = 0.5 : Dbh(6) = 1.625 : F(6) = 2
                PlSTPD(6) = 4.5 : PlSTPW(6) = 4 : PlSTPT(6) = 0.75
                BPOD(7) = 1.625 : D3(7) = 2.25 : AD(7) = 4.375 : ABT(7) = 3.5 : F1(7) = 0.5 : Dbh(7) = 1.75 : F(7) = 2.125
                PlSTPD(7) = 4.5 : PlSTPW(7) = 4 : PlSTPT(7) = 0.75
                BPOD(8) = 1.75 : D3(8) = 2.25 : AD(8) = 4.5 : ABT(8) = 3.5 : F1(8) = 0.5 : Dbh(8) = 1.875 : F(8) = 2.25
                PlSTPD(8) = 4.5 : PlSTPW(8) = 4 : PlSTPT(8) = 0.75
                BPOD(9) = 1.875 : D3(9) = 2.375 : AD(9) = 4.75 : ABT(9) = 4 : F1(9) = 0.5 : Dbh(9) = 2 : F(9) = 2.375
                PlSTPD(9) = 4.5 : PlSTPW(9) = 4 : PlSTPT(9) = 0.75
                BPOD(10) = 2 : D3(10) = 2.5 : AD(10) = 5 : ABT(10) = 4 : F1(10) = 0.5 : Dbh(10) = 2.125 : F(10) = 2.5
                PlSTPD(10) = 5 : PlSTPW(10) = 4.5 : PlSTPT(10) = 0.75
                BPOD(11) = 2.25 : D3(11) = 2.75 : AD(11) = 5.75 : ABT(11) = 4 : F1(11) = 0.5 : Dbh(11) = 2.375 : F(11) = 2.75
                PlSTPD(11) = 5 : PlSTPW(11) = 4.5 : PlSTPT(11) = 1
                BPOD(12) = 2.5 : D3(12) = 3 : AD(12) = 6.25 : ABT(12) = 4.5 : F1(12) = 0.5 : Dbh(12) = 2.625 : F(12) = 3
                PlSTPD(12) = 5.5 : PlSTPW(12) = 5 : PlSTPT(12) = 1
                BPOD(13) = 2.75 : D3(13) = 3 : AD(13) = 6.75 : ABT(13) = 5 : F1(13) = 0.5 : Dbh(13) = 2.75 : F(13) = 3.25
                PlSTPD(13) = 6 : PlSTPW(13) = 5.5 : PlSTPT(13) = 1
                BPOD(14) = 3 : D3(14) = 3 : AD(14) = 7.25 : ABT(14) = 5.5 : F1(14) = 0.5 : Dbh(14) = 2.875 : F(14) = 3.5
                PlSTPD(14) = 6 : PlSTPW(14) = 5.5 : PlSTPT(14) = 1
                ' riser size data (upsizing)
                PFC(1) = 0.5 : DFC(1) = 2 : TT(1) = 1.5
                PFC(2) = 0.625 : DFC(2) = 2 : TT(2) = 1.5
                PFC(3) = 0.75 : DFC(3) = 2.125 : TT(3) = 1.625
                PFC(4) = 0.875 : DFC(4) = 2.125 : TT(4) = 1.625
                PFC(5) = 1 : DFC(5) = 2.25 : TT(5) = 1.75
                PFC(6) = 1.125 : DFC(6) = 2.25 : TT(6) = 1.75
                PFC(7) = 1.25 : DFC(7) = 2.25 : TT(7) = 1.75
                PFC(8) = 1.375 : DFC(8) = 2.25 : TT(8) = 1.875
                PFC(9) = 1.5 : DFC(9) = 2.25 : TT(9) = 2
                PFC(10) = 1.625 : DFC(10) = 2.25 : TT(10) = 2.125
                PFC(11) = 1.75 : DFC(11) = 2.25 : TT(11) = 2.25
                PFC(12) = 1.875 : DFC(12) = 2.375 : TT(12) = 2.375
                PFC(13) = 2 : DFC(13) = 2.5 : TT(13) = 2.5
                PFC(14) = 2.25 : DFC(14) = 2.75 : TT(14) = 3
                PFC(15) = 2.5 : DFC(15) = 3 : TT(15) = 3.25
                PFC(16) = 2.75 : DFC(16) = 3.25 : TT(16) = 3.5
                PFC(17) = 3 : DFC(17) = 3.5 : TT(17) = 3.75
                ' A selection of "None" stops before any prompt. If nothing is selected at all,
                ' SelectedItem is Nothing, so ToString throws and the Catch at the end reports it.
                If cmbBaseplateTypes.SelectedItem.ToString.Equals("None") Then
                    MsgBox("Please select a type of Baseplate before selecting the Standard menu.", MsgBoxStyle.Information)
                    Exit Sub

                ElseIf String.IsNullOrEmpty(txtDbolt.Text.Trim) Then

                    ' With an empty bolt box, the starting bolt diameter is 1 for ENGLISH and the
                    ' other constant for any other unit setting.
                    If Units_Form = "ENGLISH" Then
                        Dbolt = 1
                    Else
                        Dbolt = 1.1811024
                    End If
                Else
                    ' A bolt diameter already on the form is used as the starting value for the
                    ' menu.
                    Dbolt = Unit_Len.GetValFromForm(txtDbolt.Text.Trim, Units_Form, False)

                End If
                Dim NewForm As New frmBaseplateMenu
                Dim Result As MsgBoxResult

                With NewForm
                    ' The menu can change the bolt diameter. Its Dbolt replaces the local, so
                    ' every table lookup below uses the menu's value.
                    .LaunchForm(Dbolt, Units_Form)
                    Dbolt = .Dbolt
                    ' Only Yes writes anything. No or Cancel leave all fields untouched even
                    ' though the menu was answered.
                    Result = MsgBox("Do you wish to overwrite the existing data?", MsgBoxStyle.YesNoCancel, "Overwrite Existing data?")
                    If Result = MsgBoxResult.Yes Then
                        Dim j As Integer

                        ' Single-plate types use the PFC/DFC/TT table. For example, Dbolt = 1
                        ' stops at j = 5 (PFC = 1), giving DFC = 2.25 and TT = 1.75.
                        If cmbBaseplateTypes.SelectedItem.ToString.Equals("Single Baseplate") Or cmbBaseplateTypes.SelectedItem.ToString.Equals("Single Baseplate with Gussets") Then
                            ' T keeps the first matching row. If Dbolt is larger than 3, no row
                            ' matches and T stays 0, so the zero element 0 is used.
                            For j = 1 To 17
                                If Dbolt <= PFC(j) Then
                                    T = j
                                    Exit For
                                End If
                            Next j
                            ' Worked with Dia = 24 and T = 5: Dpf = 24 + 2*(2.25 + 1.75) = 32, Dlo
                            ' = 22, Dbc = 24 + 4.5 = 28.5.
                            Dpf = Dia + 2 * (DFC(T) + TT(T))
                            Dlo = Dia - 2
                            Dbc = Dia + 2 * DFC(T)
                            ' The hole allowance added to Dbolt depends on Units_Form. ENGLISH
                            ' adds 0.125.
                            If Units_Form = "ENGLISH" Then
                                Dhole = Dbolt + 0.125
                            Else
                                Dhole = Dbolt + 0.11811023622047245
                            End If
                            ' Gusset width steps with bolt size: 2.5 below 1, 5 from 1 through 3,
                            ' then 5 plus the excess over 3. For example, Dbolt = 4 gives Wg = 6.
                            If Dbolt < 1 Then
                                Wg = 2.5
                            ElseIf Dbolt > 3 Then
                                Wg = 5 + Dbolt - 3
                            Else
                                Wg = 5
                            End If
                            Hg = 6
                        ElseIf cmbBaseplateTypes.SelectedItem.ToString.Equals("Chair Continuous Plates") Or cmbBaseplateTypes.SelectedItem.ToString.Equals("Chair Segmented Plate") Then
                            If Dbolt < 1 Then
                                Dpf = 0 : Dbc = 0
                            End If
                            ' As above, T stays 0 when Dbolt exceeds 3, the last BPOD entry.
                            For j = 1 To 14
                                If Dbolt <= BPOD(j) Then
                                    T = j
                                    Exit For
                                End If
                            Next j
                            ' Worked with Dia = 24 and T = 2: Dpf = 32, Dlo = 16, Dbc = 28.5. Hg
                            ' is fixed at 12 and Wg = ABT = 3.
                            Dpf = Dia + AD(T) * 2 : Dlo = Dia - AD(T) * 2 : Dbc = Dia + 2 * D3(T)
                            Hg = 12 : Wg = ABT(T)
                            ' Atp is the gusset width plus 3, which gives 6 in the example above.
                            Atp = Wg + 3
                            tp = PlSTPD(T)
                            Wp = PlSTPW(T)
                            Pt = PlSTPT(T)
                            If Units_Form = "ENGLISH" Then
                                Pdh = Dbolt + 0.125
                            Else
                                Pdh = Dbolt + 0.11811023622047245
                            End If
                        End If

                        ' Only the text boxes of the selected type are written. The boxes of the
                        ' other three types keep their values.
                        If cmbBaseplateTypes.SelectedItem.ToString.Equals("Single Baseplate") Then
                            txtDoSPNG.Text = Unit_Len.SendStrToForm(Dpf, Units_Form, False, False)
                            txtDbcSPNG.Text = Unit_Len.SendStrToForm(Dbc, Units_Form, False, False)
                            txtDiSPNG.Text = Unit_Len.SendStrToForm(Dlo, Units_Form, False, False)
                            Dim ifw As Int16
                            Dim idp As Int16
                            ' In ENGLISH the plate thickness is set to "1" and the hole to Dbolt +
                            ' 0.125 through FmtStr. Otherwise the thickness is 25 and the hole box
                            ' shows Dbolt as formatted by Unit_Len.
                            If Units_Form = "ENGLISH" Then
                                ifw = 1
                                idp = 4
                                txtTbSPNG.Text = "1"
                                txtDbh.Text = FmtStr(Dbolt + 0.125, ifw, idp)
                            Else
                                ifw = 4
                                idp = 25
                                txtTbSPNG.Text = 25
                                txtDbh.Text = Unit_Len.SendStrToForm(Dbolt, Units_Form, False, False)
                            End If
                            txtPwSPNG.Text = Unit_Len.SendStrToForm(Wp, Units_Form, False, False)
                            txtPlSPNG.Text = Unit_Len.SendStrToForm(tp, Units_Form, False, False)
                            txtPdhSPNG.Text = Unit_Len.SendStrToForm(Pdh, Units_Form, False, False)
                            txtPtSPNG.Text = Unit_Len.SendStrToForm(Pt, Units_Form, False, False)
                            txtDbolt.Text = Unit_Len.SendStrToForm(Dbolt, Units_Form, False, False)
                        ElseIf cmbBaseplateTypes.SelectedItem.ToString.Equals("Single Baseplate with Gussets") Then
                            txtHgSPWG.Text = Unit_Len.SendStrToForm(Hg, Units_Form, False, False)
                            Dim ifw As Int16
                            Dim idp As Int16
                            If Units_Form = "ENGLISH" Then
                                ifw = 1
                                idp = 4
                                txtTbSPWG.Text = "1"
                                txtTgSPWG.Text = "0.5"
                                txtDbh.Text = FmtStr(Dbolt + 0.125, ifw, idp)
                            Else
                                ifw = 4
                                idp = 25
                                txtTbSPWG.Text = 25
                                txtTgSPWG.Text = 12
                                txtDbh.Text = Unit_Len.SendStrToForm(Dbolt, Units_Form, False, False)
                            End If
                            txtWgSPWG.Text = Unit_Len.SendStrToForm(Wg, Units_Form, False, False)
                            txtDoSPWG.Text = Unit_Len.SendStrToForm(Dpf, Units_Form, False, False)
                            txtDbcSPWG.Text = Unit_Len.SendStrToForm(Dbc, Units_Form, False, False)
                            txtDiSPWG.Text = Unit_Len.SendStrToForm(Dlo, Units_Form, False, False)
                            txtPwSPWG.Text = Unit_Len.SendStrToForm(Wp, Units_Form, False, False)
                            txtPlSPWG.Text = Unit_Len.SendStrToForm(tp, Units_Form, False, False)
                            txtPdhSPWG.Text = Unit_Len.SendStrToForm(Pdh, Units_Form, False, False)
                            txtPtSPWG.Text = Unit_Len.SendStrToForm(Pt, Units_Form, False, False)
                            txtDbolt.Text = Unit_Len.SendStrToForm(Dbolt, Units_Form, False, False)
                        ElseIf cmbBaseplateTypes.SelectedItem.ToString.Equals("Chair Continuous Plates") Then
                            txtHgCTP.Text = Unit_Len.SendStrToForm(Hg, Units_Form, False, False)
                            txtWgCTP.Text = Unit_Len.SendStrToForm(Wg, Units_Form, False, False)
                            txtDoCTP.Text = Unit_Len.SendStrToForm(Dpf, Units_Form, False, False)
                            txtDbcCTP.Text = Unit_Len.SendStrToForm(Dbc, Units_Form, False, False)
                            txtDiCTP.Text = Unit_Len.SendStrToForm(Dlo, Units_Form, False, False)
                            txtPwCTP.Text = Unit_Len.SendStrToForm(Wp, Units_Form, False, False)
                            txtPlCTP.Text = Unit_Len.SendStrToForm(tp, Units_Form, False, False)
                            txtPdhCTP.Text = Unit_Len.SendStrToForm(Pdh, Units_Form, False, False)
                            txtPtCTP.Text = Unit_Len.SendStrToForm(Pt, Units_Form, False, False)
                            txtDbolt.Text = Unit_Len.SendStrToForm(Dbolt, Units_Form, False, False)
                            Dim ifw As Int16
                            Dim idp As Int16
                            If Units_Form = "ENGLISH" Then
                                ifw = 1
                                idp = 4
                                txtTtCTP.Text = "1"
                                txtTbCTP.Text = "1"
                                txtTgCTP.Text = "0.5"
                                ' Chair types use a larger hole allowance: Dbolt + 0.5 in ENGLISH.
                                ' For continuous plates the metric branch adds its own constant.
                                txtDbh.Text = FmtStr(Dbolt + 0.5, ifw, idp)
                            Else
                                ifw = 4
                                idp = 25
                                txtTtCTP.Text = 25
                                txtTbCTP.Text = 25
                                txtTgCTP.Text = 12
                                txtDbh.Text = Unit_Len.SendStrToForm(Dbolt + 0.47244094488188976, Units_Form, False, False)
                            End If
                        ElseIf cmbBaseplateTypes.SelectedItem.ToString.Equals("Chair Segmented Plate") Then
                            txtHgSTP.Text = Unit_Len.SendStrToForm(Hg, Units_Form, False, False)
                            txtWgSTP.Text = Unit_Len.SendStrToForm(Wg, Units_Form, False, False)
                            txtDoSTP.Text = Unit_Len.SendStrToForm(Dpf, Units_Form, False, False)
                            txtDbcSTP.Text = Unit_Len.SendStrToForm(Dbc, Units_Form, False, False)
                            txtDiSTP.Text = Unit_Len.SendStrToForm(Dlo, Units_Form, False, False)
                            txtAtSTP.Text = Unit_Len.SendStrToForm(Atp, Units_Form, False, False)
                            txtPwSTP.Text = Unit_Len.SendStrToForm(Wp, Units_Form, False, False)
                            txtPlSTP.Text = Unit_Len.SendStrToForm(tp, Units_Form, False, False)
                            txtPdhSTP.Text = Unit_Len.SendStrToForm(Pdh, Units_Form, False, False)
                            txtPtSTP.Text = Unit_Len.SendStrToForm(Pt, Units_Form, False, False)
                            Dim ifw As Int16
                            Dim idp As Int16
                            If Units_Form = "ENGLISH" Then

                                ifw = 1
                                idp = 4
                                txtTtSTP.Text = "1"
                                txtTbSTP.Text = "1"
                                txtTgSTP.Text = "0.5"
                                txtDbh.Text = FmtStr(Dbolt + 0.5, ifw, idp)
                            Else
                                ifw = 4
                                idp = 25
                                txtTtSTP.Text = 25
                                txtTbSTP.Text = 25
                                txtTgSTP.Text = 12
                                txtDbh.Text = Unit_Len.SendStrToForm(Dbolt, Units_Form, False, False)

                            End If
                            ' The bolt count is rounded down to a multiple of 4. With Dbc = 28.5:
                            ' PI*28.5/12*0.25 ≈ 1.87, Int gives 1, and 1*4 = 4. A bolt circle
                            ' small enough to give 0 here puts 0 in the box. Str puts a leading
                            ' space before positive numbers.
                            Dim w = Int(System.Math.PI * Dbc / 12 * 0.25) * 4
                            comboN.Text = Str(w)
                            ' The weld size is the thickness from Thickness.FindThk less 0.125. If
                            ' that is 0 or below, 0.25 is used instead, so the box never gets a
                            ' value of zero or less.
                            Dim Thk = Thickness.FindThk(0)
                            Dim t1 = Thk - 0.125
                            If t1 <= 0 Then t1 = 0.25
                            txtFw.Text = Unit_Len.SendStrToForm(t1, Units_Form, False, False)
                            txtDbolt.Text = Unit_Len.SendStrToForm(Dbolt, Units_Form, False, False)
                        End If
                    End If

                End With
            End If
        Catch exception As Exception
            frmCustomMessage.ShowCustomMessage(exception,  exception.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Pushes the form's values through BPUpdateParams, which the drawings depend on. A failure is
    ''' shown and nothing else runs.
    ''' </summary>
    Private Sub Drawings_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Drawings.Click
        Try
            BPUpdateParams()
        Catch exception As Exception
            frmCustomMessage.ShowCustomMessage(exception,  exception.Message, ValretroProjectName, Me)
            Exit Sub
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Parameters are updated before the dirty check and before closing. If BPUpdateParams throws,
    ''' Close is skipped and the form stays open with the error shown.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        Try
            BPUpdateParams()
            If Not (IsDataChanged) Then
                ' IsDataChanged can only be raised here, never cleared, so an earlier True
                ' survives a clean tracker.
                If _ControlTracker.IsDirty Then IsDataChanged = True
            End If
            Me.Close()
        Catch exception As Exception
            frmCustomMessage.ShowCustomMessage(exception, exception.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when the button is checked and when it is unchecked. Graphics are
    ''' switched before RefreshBP redraws.
    ''' </summary>
    Private Sub rbOptGus1SPWG_CheckedChanged(sender As Object, e As EventArgs) Handles rbOptGus1SPWG.CheckedChanged
        Try
            ChangeGraphics()
            RefreshBP()
        Catch exception As Exception
            frmCustomMessage.ShowCustomMessage(exception, exception.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Same sequence as the other gusset option: ChangeGraphics first, then RefreshBP.
    ''' </summary>
    Private Sub rbOptGus1CTP_CheckedChanged(sender As Object, e As EventArgs) Handles rbOptGus1CTP.CheckedChanged
        Try
            ChangeGraphics()
            RefreshBP()
        Catch exception As Exception
            frmCustomMessage.ShowCustomMessage(exception, exception.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for page setup and, on a valid OK, copies the chosen printer and margins into
    ''' PrintForm1 in landscape before printing.
    ''' </summary>
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Try
            Dim setPageup As PageSetupDialog

            setPageup = New PageSetupDialog
            setPageup.PrinterSettings = New PrinterSettings
            setPageup.PageSettings = New PageSettings
            ' The dialog starts from new PrinterSettings and PageSettings, not from what
            ' PrintForm1 used last time.
            If setPageup.ShowDialog = Windows.Forms.DialogResult.OK Then
                If setPageup.PrinterSettings.IsValid Then
                    PrintForm1.PrinterSettings = setPageup.PrinterSettings
                    ' Landscape is forced after the copy, so it overrides any orientation picked
                    ' in the dialog.
                    PrintForm1.PrinterSettings.DefaultPageSettings.Landscape = True
                    PrintForm1.PrinterSettings.DefaultPageSettings.Margins = New Printing.Margins(setPageup.PageSettings.Margins.Left, setPageup.PageSettings.Margins.Right, setPageup.PageSettings.Margins.Top, setPageup.PageSettings.Margins.Bottom)
                End If
            End If
            ' Print runs whatever the dialog result. After a cancel or invalid printer, PrintForm1
            ' uses the settings it already had.
            PrintForm1.Print()
        Catch exception As Exception
            frmCustomMessage.ShowCustomMessage(exception, exception.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Cancel is set before Close, so the flag is already True when closing runs. No parameters are
    ''' updated on this path.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Cancel = True
        Close()
    End Sub


End Class
