' A test form that runs clsWRC537.Calc_Y on one of sixteen embedded XML resources chosen from a
' combo box, using two numbers typed by the user. Loading the form fills the combo from the string
' fields below and selects the first entry. The button maps the chosen text back to its resource,
' puts 0 into empty inputs, and shows the result and the a to j values in two labels. Key filters
' limit both inputs to digits and periods.
Imports MecaLibrary.Module_Messages
Imports MecaLibrary.Module_CreateAnalPDF
Imports MecaLibrary.Module_CreateDesignPDF
Public Class frmWRC
    ''' <summary>
    ''' These strings are both the combo items and the Select Case keys in Button1_Click, so
    ''' renaming one changes both sides at once; each must stay distinct so that one case matches.
    ''' </summary>
    Public Fig_1B As String = "Fig-1B-Extrapolated"
    Public Fig_1B_1 As String = "Fig-1B-1-Extrapolated"
    Public Fig_1C As String = "Fig-1C-Extrapolated"
    Public Fig_2C_1 As String = "Fig-2C-1-Extrapolated"
    Public Fig_3A As String = "Fig-3A-Extrapolated"
    Public Fig_4C As String = "Fig-4C-Extrapolated"
    Public Fig_1C_1 As String = "Fig-1C-1-Extrapolated"
    Public Fig_2C As String = "Fig-2C-Extrapolated"
    Public Fig_4B As String = "Fig-4B-Extrapolated"
    Public Fig_2B As String = "Fig-2B-Extrapolated"
    Public Fig_2A As String = "Fig-2A-Extrapolated"
    Public Fig_2B_1 As String = "Fig-2B-1-Extrapolated"

    ''' <summary>
    ''' The "Original" entries use a "Figure-" prefix and map to the Figure_*_Original resources,
    ''' not the Extrapolated ones.
    ''' </summary>
    Public Fig_1A As String = "Figure-1A-Original"
    Public Fig_3B As String = "Figure-3B-Original"
    Public Fig_3C As String = "Figure-3C-Original"
    Public Fig_4A As String = "Figure-4A-Original"


    ''' <summary>
    ''' The order of the Add calls sets the list order, so index 0 is Fig_1B.
    ''' </summary>
    Private Sub FillCombo()
        cmbXml.Items.Add(Fig_1B)
        cmbXml.Items.Add(Fig_1B_1)
        cmbXml.Items.Add(Fig_1C)
        cmbXml.Items.Add(Fig_2C_1)
        cmbXml.Items.Add(Fig_3A)
        cmbXml.Items.Add(Fig_4C)
        cmbXml.Items.Add(Fig_1C_1)
        cmbXml.Items.Add(Fig_2C)
        cmbXml.Items.Add(Fig_4B)
        cmbXml.Items.Add(Fig_2B)
        cmbXml.Items.Add(Fig_2A)
        cmbXml.Items.Add(Fig_2B_1)

        cmbXml.Items.Add(Fig_1A)
        cmbXml.Items.Add(Fig_3B)
        cmbXml.Items.Add(Fig_3C)
        cmbXml.Items.Add(Fig_4A)

        ' Preselecting index 0 means a click before any choice still matches a case, here Fig_1B.
        cmbXml.SelectedIndex = 0
    End Sub
    Private Sub frmWRC_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FillCombo()
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim xmlString As String = ""
        ' The match is on the combo's text, so if it equals none of the cases, xmlString stays ""
        ' and is passed to Calc_Y as is.
        Select Case cmbXml.Text
            Case Fig_1C
                xmlString = My.Resources.Fig_1C_Extrapolated
            Case Fig_1B_1
                xmlString = My.Resources.Fig_1B_1_Extrapolated
            Case Fig_1B
                xmlString = My.Resources.Fig_1B_Extrapolated
            Case Fig_1C_1
                xmlString = My.Resources.Fig_1C_1_Extrapolated
            Case Fig_2A
                xmlString = My.Resources.Fig_2A_Extrapolated
            Case Fig_2B_1
                xmlString = My.Resources.Fig_2B_1_Extrapolated
            Case Fig_2B
                xmlString = My.Resources.Fig_2B_Extrapolated
            Case Fig_2C_1
                xmlString = My.Resources.Fig_2C_1_Extrapolated
            Case Fig_2C
                xmlString = My.Resources.Fig_2C_Extrapolated
            Case Fig_3A
                xmlString = My.Resources.Fig_3A_Extrapolated
            Case Fig_4B
                xmlString = My.Resources.Fig_4B_Extrapolated
            Case Fig_4C
                xmlString = My.Resources.Fig_4C_Extrapolated
            Case Fig_2A
                xmlString = My.Resources.Fig_2A_Extrapolated
            Case Fig_3B
                xmlString = My.Resources.Figure_3B_Original
            Case Fig_3C
                xmlString = My.Resources.Figure_3C_Original
            Case Fig_4A
                xmlString = My.Resources.Figure_4A_Original
            Case Fig_1A
                xmlString = My.Resources.Figure_1A_Original
        End Select
        If txtGamma.Text = "" Then
            txtGamma.Text = 0
        End If
        If txtBeta.Text = "" Then
            txtBeta.Text = 0
        End If
        ' A new instance on each click means a to j show only this run's values.
        Dim _clsWrc As New MecaLibrary.Module_WRC107.clsWRC537
        txtResult.Text = _clsWrc.Calc_Y(xmlString, Convert.ToDouble(txtGamma.Text), Convert.ToDouble(txtBeta.Text))
        ' a to j are read only after Calc_Y has run and are split into two labels of five lines
        ' each.
        Label5.Text = "a : " & _clsWrc.a & vbNewLine &
        "b : " & _clsWrc.b & vbNewLine &
        "c : " & _clsWrc.c & vbNewLine &
        "d : " & _clsWrc.d & vbNewLine &
        "e : " & _clsWrc.e
        Label6.Text = "f : " & _clsWrc.f & vbNewLine &
        "g : " & _clsWrc.g & vbNewLine &
        "h : " & _clsWrc.h & vbNewLine &
        "i : " & _clsWrc.i & vbNewLine &
        "j : " & _clsWrc.j

    End Sub

    ''' <summary>
    ''' Setting Handled to True drops the key, so only digits and "." reach the box; for example
    ''' "12.5" can be typed but a minus sign cannot.
    ''' </summary>
    Private Sub txtGamma_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtGamma.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or CStr(e.KeyChar) = ".")
    End Sub

    ''' <summary>
    ''' Same key filter as txtGamma.
    ''' </summary>
    Private Sub txtBeta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBeta.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or CStr(e.KeyChar) = ".")
    End Sub
End Class
