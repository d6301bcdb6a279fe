' Collects baseplate design inputs in a modal Windows Forms dialog and writes them back into a
' clsBaseplate object held by the form. LaunchForm stores the caller's baseplate, elevation
' limits, riser size collections and unit system in properties, then shows the dialog.
' BPUpdateParams reads the text boxes and option buttons, passes each length, stress or density
' value through the unit helpers along with Units_Form, and assigns the results to Baseplate. It
' fills the common bolt, material and temperature fields first, then uses a Select on
' BaseplateType to fill the geometry fields for that layout. LoadNumberOfBolt fills the bolt-count
' list, and EnablePage shows or hides tab pages by moving them between the tab control and
' hiddenPages.
Imports System.Math
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.QTO
Imports MecaLibrary.PWR_Module
Imports MecaLibrary.CNS_Module
Imports MecaLibrary.MCP_Module
Imports MecaLibrary
Imports MecaLibrary.Baseplate_Module
Partial Public Class frmBaseplate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Control fields for the form; WithEvents lets handlers on this form bind to their events
    ''' through Handles clauses.
    ''' </summary>
    Public WithEvents cmbBaseplateTypes As System.Windows.Forms.ComboBox
    Public WithEvents lblBaseplateTypes As System.Windows.Forms.Label
    Public WithEvents Pic2Chair1 As System.Windows.Forms.PictureBox
    Public WithEvents Pic2Gus1 As System.Windows.Forms.PictureBox
    Public WithEvents btnOk As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Pic2ChairSeg As System.Windows.Forms.PictureBox
    Public WithEvents GroupBox32 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The STP-suffixed text boxes hold the Chair Segmented Plate geometry that BPUpdateParams
    ''' reads in that case, each paired with its own lblUnit label.
    ''' </summary>
    Public WithEvents txtFwSTP As System.Windows.Forms.TextBox
    Public WithEvents lblUnitFwSTP As System.Windows.Forms.Label
    Public WithEvents Label205 As System.Windows.Forms.Label
    Public WithEvents txtAtSTP As System.Windows.Forms.TextBox
    Public WithEvents txtTtSTP As System.Windows.Forms.TextBox
    Public WithEvents txtTbSTP As System.Windows.Forms.TextBox
    Public WithEvents txtDoSTP As System.Windows.Forms.TextBox
    Public WithEvents txtDbcSTP As System.Windows.Forms.TextBox
    Public WithEvents txtDiSTP As System.Windows.Forms.TextBox
    Public WithEvents Label206 As System.Windows.Forms.Label
    Public WithEvents lblUnitAtSTP As System.Windows.Forms.Label
    Public WithEvents Label208 As System.Windows.Forms.Label
    Public WithEvents lblUnitTtSTP As System.Windows.Forms.Label
    Public WithEvents Label210 As System.Windows.Forms.Label
    Public WithEvents lblUnitTbSTP As System.Windows.Forms.Label
    Public WithEvents Label212 As System.Windows.Forms.Label
    Public WithEvents lblUnitDoSTP As System.Windows.Forms.Label
    Public WithEvents Label214 As System.Windows.Forms.Label
    Public WithEvents lblUnitDbcSTP As System.Windows.Forms.Label
    Public WithEvents Label216 As System.Windows.Forms.Label
    Public WithEvents lblUnitDiSTP As System.Windows.Forms.Label
    Public WithEvents Pic1No As System.Windows.Forms.PictureBox
    Public WithEvents Pic2No As System.Windows.Forms.PictureBox

#Region " DECLARATIONS "


    ''' <summary>
    ''' Unit system text for the whole form; it is passed to every GetValFromForm call, and
    ''' BPUpdateParams treats "ENGLISH" as one case and every other value as Celsius temperature
    ''' input.
    ''' </summary>
    Public Property Units_Form As String
    Public Property Baseplate As MecaLibrary.Baseplate_Module.clsBaseplate
    Public Property Elev_Max As Double
    Public Property Elev_Min As Double
    Public Property Elev_Adj As Double
    ''' <summary>
    ''' These collections are created empty at construction, so they are never Nothing before
    ''' LaunchForm runs; LaunchForm replaces Diameters and Thickness with the caller's collections
    ''' but leaves RisMatls as the empty one created here.
    ''' </summary>
    Public Property Diameters As MecaLibrary.Riser_Diameters.clsDiameter_Collection = New MecaLibrary.Riser_Diameters.clsDiameter_Collection
    Public Property Thickness As MecaLibrary.Riser_Thickness.clsThickness_Collection = New MecaLibrary.Riser_Thickness.clsThickness_Collection
    Public Property RisMatls As Riser_Material.clsRisMatl_Collection = New Riser_Material.clsRisMatl_Collection
#End Region

    ''' <summary>
    ''' Entry point for callers. All inputs must be stored before ShowDialog, because ShowDialog
    ''' blocks until the dialog closes and code running while it is open, such as BPUpdateParams,
    ''' reads Baseplate and Units_Form.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Baseplate As MecaLibrary.Baseplate_Module.clsBaseplate, ByVal _ElevMax As Double, ByVal _ElevMin As Double, _
                          ByVal _ElevAdj As Double, _Diameters As MecaLibrary.Riser_Diameters.clsDiameter_Collection, _
                          _Thickness As MecaLibrary.Riser_Thickness.clsThickness_Collection, ByVal _Units As String)


        Units_Form = _Units
        Baseplate = _Baseplate
        Diameters = _Diameters
        Thickness = _Thickness
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        Me.ShowDialog()

    End Sub



    ''' <summary>
    ''' Fills comboN with bolt counts in steps of four, from 4 up to 200, giving 50 entries; items
    ''' are appended without clearing, so a second call lists every count twice.
    ''' </summary>
    Public Sub LoadNumberOfBolt()
        comboN.Items.Add("4")
        comboN.Items.Add("8")
        comboN.Items.Add("12")
        comboN.Items.Add("16")
        comboN.Items.Add("20")
        comboN.Items.Add("24")
        comboN.Items.Add("28")
        comboN.Items.Add("32")
        comboN.Items.Add("36")
        comboN.Items.Add("40")
        comboN.Items.Add("44")
        comboN.Items.Add("48")
        comboN.Items.Add("52")
        comboN.Items.Add("56")
        comboN.Items.Add("60")
        comboN.Items.Add("64")
        comboN.Items.Add("68")
        comboN.Items.Add("72")
        comboN.Items.Add("76")
        comboN.Items.Add("80")
        comboN.Items.Add("84")
        comboN.Items.Add("88")
        comboN.Items.Add("92")
        comboN.Items.Add("96")
        comboN.Items.Add("100")
        comboN.Items.Add("104")
        comboN.Items.Add("108")
        comboN.Items.Add("112")
        comboN.Items.Add("116")
        comboN.Items.Add("120")
        comboN.Items.Add("124")
        comboN.Items.Add("128")
        comboN.Items.Add("132")
        comboN.Items.Add("136")
        comboN.Items.Add("140")
        comboN.Items.Add("144")
        comboN.Items.Add("148")
        comboN.Items.Add("152")
        comboN.Items.Add("156")
        comboN.Items.Add("160")
        comboN.Items.Add("164")
        comboN.Items.Add("168")
        comboN.Items.Add("172")
        comboN.Items.Add("176")
        comboN.Items.Add("180")
        comboN.Items.Add("184")
        comboN.Items.Add("188")
        comboN.Items.Add("192")
        comboN.Items.Add("196")
        comboN.Items.Add("200")
    End Sub

    ''' <summary>
    ''' Hides a tab by recording it in hiddenPages and removing it from tcBaseplateType, or shows it
    ''' by adding it back at the end of the tab list and dropping it from hiddenPages; the hidden
    ''' list keeps a removed page available to be added again later.
    ''' </summary>
    Private Sub EnablePage(ByVal page As TabPage, ByVal enable As Boolean)
        Try
            If enable = True Then
                Me.tcBaseplateType.TabPages.Add(page)
                hiddenPages.Remove(page)
            Else
                hiddenPages.Add(page)
                Me.tcBaseplateType.TabPages.Remove(page)
            End If
        Catch ex As Exception
            ' Rethrows to the caller; nothing is handled here.
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Copies the dialog's current inputs into Baseplate. It must run after LaunchForm has set
    ''' Baseplate, because the property has no initializer and the With block would otherwise work
    ''' on Nothing.
    ''' </summary>
    Public Sub BPUpdateParams()
        Try
            With Baseplate

                .Type = BaseplateType
                ' For a "None" type every shared field is left untouched, and the Select below
                ' also returns early for that case.
                If Not .Type.Trim.Equals("None") Then
                    ' The bolt count comes from the comboN text, and CInt turns the converted
                    ' value into an Integer.
                    .NBolt = CInt(Unit_Integer.GetValFromForm(comboN.Text, Units_Form, False))
                    .Dbolt = Unit_Len.GetValFromForm(txtDbolt.Text, Units_Form, False)
                    .Dbh = Unit_Len.GetValFromForm(txtDbh.Text, Units_Form, False)
                    .Material = txtBPMatl.Text
                    .Bolt_Matl = txtBoltMatl.Text
                    .Fbolt = Unit_Stress.GetValFromForm(txtFt.Text, Units_Form, False)

                    ' Temperatures are stored in Fahrenheit. ENGLISH input is taken as is, and any
                    ' other unit system is converted from Celsius; for example, 100 becomes 100 *
                    ' 9 / 5 + 32 = 212.
                    If Units_Form = "ENGLISH" Then
                        .TempC = StrVal((txtTempC.Text))
                        .TempH = StrVal((txtTempH.Text))
                    Else
                        .TempC = StrVal((txtTempC.Text)) * 9 / 5 + 32
                        .TempH = StrVal((txtTempH.Text)) * 9 / 5 + 32
                    End If
                    .Fyc = Unit_Stress.GetValFromForm(txtFyC.Text, Units_Form, False)
                    .Fyh = Unit_Stress.GetValFromForm(txtFyH.Text, Units_Form, False)
                    .Ec = Unit_Stress.GetValFromForm(txtEc.Text, Units_Form, False)
                    .Eh = Unit_Stress.GetValFromForm(txtEh.Text, Units_Form, False)
                    .Density = Unit_Density.GetValFromForm(txtDens.Text, Units_Form, False)
                    .u = StrVal((txtPois.Text))
                    .Econc = Unit_Stress.GetValFromForm(txtEconc.Text, Units_Form, False)
                    .Fc = Unit_Stress.GetValFromForm(txtFc.Text, Units_Form, False)
                    .CA = Unit_Len.GetValFromForm(txtCA.Text, Units_Form, False)
                    .Spacing = StrVal((txtBoltSpacing.Text))
                    ' TensionSTS is the inverse of the optBrownell option: checked gives False,
                    ' and any other selection gives True.
                    If optBrownell.Checked = True Then
                        .TensionSTS = False
                    Else
                        .TensionSTS = True
                    End If
                End If
            End With

            ' Chooses the geometry inputs by layout, with each case reading its own text boxes,
            ' told apart by the suffix SPNG, SPWG, CTP or STP. A type that matches none of these
            ' cases assigns no geometry.
            Select Case BaseplateType
                Case "None"
                    Return
                Case "Single Baseplate"
                    With Baseplate
                        .OD = Unit_Len.GetValFromForm(txtDoSPNG.Text, Units_Form, False)
                        .ID = Unit_Len.GetValFromForm(txtDiSPNG.Text, Units_Form, False)
                        .BCD = Unit_Len.GetValFromForm(txtDbcSPNG.Text, Units_Form, False)
                        .Tb = Unit_Len.GetValFromForm(txtTbSPNG.Text, Units_Form, False)
                        .Fw = Unit_Len.GetValFromForm(txtFwSPNG.Text, Units_Form, False)
                        .Pw = Unit_Len.GetValFromForm(txtPwSPNG.Text, Units_Form, False)
                        .Pl = Unit_Len.GetValFromForm(txtPlSPNG.Text, Units_Form, False)
                        .Pdh = Unit_Len.GetValFromForm(txtPdhSPNG.Text, Units_Form, False)
                        .Pt = Unit_Len.GetValFromForm(txtPtSPNG.Text, Units_Form, False)
                        ' No gusset inputs are read for a plain baseplate, so the gusset count is
                        ' set to zero while Hg, Tg and Wg keep any earlier values.
                        .Num_Gusset = 0
                    End With
                Case "Single Baseplate with Gussets"
                    With Baseplate
                        ' The option button chooses between one and two gussets; when it is not
                        ' checked, the count is 2.
                        If rbOptGus1SPWG.Checked = True Then
                            .Num_Gusset = 1
                        Else
                            .Num_Gusset = 2
                        End If
                        .Hg = Unit_Len.GetValFromForm(txtHgSPWG.Text, Units_Form, False)
                        .Tg = Unit_Len.GetValFromForm(txtTgSPWG.Text, Units_Form, False)
                        .Wg = Unit_Len.GetValFromForm(txtWgSPWG.Text, Units_Form, False)
                        .OD = Unit_Len.GetValFromForm(txtDoSPWG.Text, Units_Form, False)
                        .BCD = Unit_Len.GetValFromForm(txtDbcSPWG.Text, Units_Form, False)
                        .ID = Unit_Len.GetValFromForm(txtDiSPWG.Text, Units_Form, False)
                        .Tb = Unit_Len.GetValFromForm(txtTbSPWG.Text, Units_Form, False)
                        .Fw = Unit_Len.GetValFromForm(txtFwSPWG.Text, Units_Form, False)
                        .Pw = Unit_Len.GetValFromForm(txtPwSPWG.Text, Units_Form, False)
                        .Pl = Unit_Len.GetValFromForm(txtPlSPWG.Text, Units_Form, False)
                        .Pdh = Unit_Len.GetValFromForm(txtPdhSPWG.Text, Units_Form, False)
                        .Pt = Unit_Len.GetValFromForm(txtPtSPWG.Text, Units_Form, False)

                    End With
                ' Same inputs as the gusseted single plate, plus Tt, which only the chair layouts
                ' read.
                Case "Chair Continuous Plates"
                    With Baseplate
                        If rbOptGus1CTP.Checked = True Then
                            .Num_Gusset = 1
                        Else
                            .Num_Gusset = 2
                        End If
                        .Hg = Unit_Len.GetValFromForm(txtHgCTP.Text, Units_Form, False)
                        .Tg = Unit_Len.GetValFromForm(txtTgCTP.Text, Units_Form, False)
                        .Wg = Unit_Len.GetValFromForm(txtWgCTP.Text, Units_Form, False)
                        .OD = Unit_Len.GetValFromForm(txtDoCTP.Text, Units_Form, False)
                        .BCD = Unit_Len.GetValFromForm(txtDbcCTP.Text, Units_Form, False)
                        .ID = Unit_Len.GetValFromForm(txtDiCTP.Text, Units_Form, False)
                        .Tb = Unit_Len.GetValFromForm(txtTbCTP.Text, Units_Form, False)
                        .Tt = Unit_Len.GetValFromForm(txtTtCTP.Text, Units_Form, False)
                        .Fw = Unit_Len.GetValFromForm(txtFwCTP.Text, Units_Form, False)
                        .Pw = Unit_Len.GetValFromForm(txtPwCTP.Text, Units_Form, False)
                        .Pl = Unit_Len.GetValFromForm(txtPlCTP.Text, Units_Form, False)
                        .Pdh = Unit_Len.GetValFromForm(txtPdhCTP.Text, Units_Form, False)
                        .Pt = Unit_Len.GetValFromForm(txtPtCTP.Text, Units_Form, False)

                    End With
                Case "Chair Segmented Plate"
                    With Baseplate
                        ' Num_Gusset is not assigned in this case, so it keeps whatever value
                        ' Baseplate already held; At is read only in this case.
                        .Hg = Unit_Len.GetValFromForm(txtHgSTP.Text, Units_Form, False)
                        .Tg = Unit_Len.GetValFromForm(txtTgSTP.Text, Units_Form, False)
                        .Wg = Unit_Len.GetValFromForm(txtWgSTP.Text, Units_Form, False)
                        .OD = Unit_Len.GetValFromForm(txtDoSTP.Text, Units_Form, False)
                        .BCD = Unit_Len.GetValFromForm(txtDbcSTP.Text, Units_Form, False)
                        .ID = Unit_Len.GetValFromForm(txtDiSTP.Text, Units_Form, False)
                        .Tb = Unit_Len.GetValFromForm(txtTbSTP.Text, Units_Form, False)
                        .Tt = Unit_Len.GetValFromForm(txtTtSTP.Text, Units_Form, False)
                        .At = Unit_Len.GetValFromForm(txtAtSTP.Text, Units_Form, False)
                        .Fw = Unit_Len.GetValFromForm(txtFwSTP.Text, Units_Form, False)
                        .Pw = Unit_Len.GetValFromForm(txtPwSTP.Text, Units_Form, False)
                        .Pl = Unit_Len.GetValFromForm(txtPlSTP.Text, Units_Form, False)
                        .Pdh = Unit_Len.GetValFromForm(txtPdhSTP.Text, Units_Form, False)
                        .Pt = Unit_Len.GetValFromForm(txtPtSTP.Text, Units_Form, False)
                    End With
            End Select

        Catch ex As Exception
            ' Rethrows to the caller, so a failed conversion stops the update partway, leaving the
            ' fields assigned before it in place.
            Throw ex
        End Try
    End Sub



End Class
