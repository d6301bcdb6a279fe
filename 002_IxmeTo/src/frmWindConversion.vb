''' <summary>
''' Converts a wind speed from one gust averaging time and recurrence interval to another, either
''' between preset code standards or between values typed by the user. Setup_Standards fills
''' Wind_Col and both combo boxes with the presets. Choosing a preset or switching between the two
''' radio buttons runs Update_Form, which copies the chosen presets' gust seconds and recurrence
''' into the text boxes and then calls Convert. Every edit to an input text box also calls Convert,
''' which loads the inputs into Wind_From and writes the converted speed to txtNewSpeed.
''' Convert_Values is shared state that stops TextChanged events from converting while fields are
''' being filled in code.
''' </summary>
Public Class frmWindConversion
    Public Wind_From As New MecaLibrary.Meca_WindConversion.clsWindConversion
    Public Wind_To As New MecaLibrary.Meca_WindConversion.clsWindConversion
    Public Convert_Values As Boolean = False
    Public Wind_Col As New MecaLibrary.Meca_WindConversion.clsWindConversion_Collection


    Private Sub frmWindConvert_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Convert_Values = False
            Setup_Standards()
            Me.rdStandards.Checked = True
            ' Wind_Col is zero-based, so index 4 is "ASCE 7-05 (All Categories)" and index 7 is
            ' "ASCE 7-10 (Category III & IV)". Assigning SelectedItem below raises
            ' SelectedIndexChanged, which runs Update_Form, reloads the text boxes from these
            ' presets and leaves Convert_Values True.
            Me.Wind_From = Wind_Col(4)
            Me.Wind_To = Wind_Col(7)
            Me.cmbFrom.SelectedItem = Wind_From.Description
            Me.cmbTo.SelectedItem = Wind_To.Description

            ' Str puts a leading space before positive numbers, which Val ignores when Convert
            ' reads the text back.
            txtOrigSpeed.Text = Str(100.0#)
            txtOrigGust.Text = Str(Wind_From.Gust_Sec)
            txtOrigRec.Text = Str(Wind_From.Recurrence)

            txtNewGust.Text = Str(Wind_To.Gust_Sec)

            ' Conversion is switched on before the last field is set, so that field's TextChanged
            ' produces the first result in txtNewSpeed.
            Convert_Values = True
            txtNewRec.Text = Wind_To.Recurrence.ToString
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnPrintForm_Click(sender As Object, e As EventArgs) Handles btnPrintForm.Click
        Dim Print_Dia As New PageSetupDialog

        Try
            Print_Dia.PrinterSettings = New Printing.PrinterSettings()
            Print_Dia.PageSettings = New Printing.PageSettings
            Dim Res As DialogResult = Print_Dia.ShowDialog()

            ' Only an accepted dialog with a valid printer replaces PrintForm1's settings. Print
            ' runs in every case, using whatever settings PrintForm1 already has.
            If Res = Windows.Forms.DialogResult.OK Then
                If Print_Dia.PrinterSettings.IsValid Then
                    PrintForm1.PrinterSettings = Print_Dia.PrinterSettings
                    ' The margins are copied from the dialog's page settings into the printer's
                    ' default page settings.
                    PrintForm1.PrinterSettings.DefaultPageSettings.Margins = New Printing.Margins(Print_Dia.PageSettings.Margins.Left, Print_Dia.PageSettings.Margins.Right, Print_Dia.PageSettings.Margins.Top, Print_Dia.PageSettings.Margins.Bottom)
                End If
            End If

            PrintForm1.Print()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Dispose()
    End Sub
  
    Private Sub Convert()
        Try
            ' Val returns 0 for empty or non-numeric text, so a half-typed field still converts,
            ' using zero for that value.
            If Convert_Values = False Then Exit Sub

            Dim new_gust As Double = Val(txtNewGust.Text)
            Dim New_rec As Double = Val(txtNewRec.Text)

            ' The source values go into Wind_From's properties. The target gust and recurrence go
            ' only as arguments, so Wind_To is not read here.
            Wind_From.Velocity = Val(Me.txtOrigSpeed.Text)
            Wind_From.Gust_Sec = Val(Me.txtOrigGust.Text)
            Wind_From.Recurrence = Val(Me.txtOrigRec.Text)

            Dim New_V As Double = Wind_From.Convert_Wind_Speed(new_gust, New_rec, "ENGLISH", Nothing)
            ' "#.##" rounds to at most two decimals; for example, 123.456 shows as 123.46.
            Me.txtNewSpeed.Text = Format(New_V, "#.##")

        Catch ex As Exception
            ' Rethrown so that the calling event handler shows the error message.
            Throw ex
        End Try
    End Sub

    Private Sub txtOrigSpeed_TextChanged(sender As Object, e As EventArgs) Handles txtOrigSpeed.TextChanged
        Try
            If Convert_Values = True Then Convert()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub txtOrigGust_TextChanged(sender As Object, e As EventArgs) Handles txtOrigGust.TextChanged
        Try
            Convert()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub txtOrigRec_TextChanged(sender As Object, e As EventArgs) Handles txtOrigRec.TextChanged
        Try
            Convert()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub txtNewGust_TextChanged(sender As Object, e As EventArgs) Handles txtNewGust.TextChanged
        Try
            Convert()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub txtNewRec_TextChanged(sender As Object, e As EventArgs) Handles txtNewRec.TextChanged
        Try
            Convert()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The combo boxes list the presets in the same order they are added here, so the indices used
    ''' in the Load handler must match these positions.
    ''' </summary>
    Private Sub Setup_Standards()
        Wind_Col.Clear()
        Wind_Col.Add("ASCE 7-93", 1.0#, 50, 50.0#, True)

        Wind_Col.Add("ASCE 7-95", 1.0#, 3.0#, 50.0#, True)  'all ASCE 95 - 05 are standard winds
        Wind_Col.Add("ASCE 7-98", 1.0#, 3.0#, 50.0#, True)
        Wind_Col.Add("ASCE 7-02", 1.0#, 3.0#, 50.0#, True)
        Wind_Col.Add("ASCE 7-05 (All Categories)", 1.0#, 3.0#, 50.0#, True)

        Wind_Col.Add("ASCE 7-10 (Category I)", 1.0#, 3.0#, 300, False)
        Wind_Col.Add("ASCE 7-10 (Category II)", 1.0#, 3.0#, 700, False)
        Wind_Col.Add("ASCE 7-10 (Category III & IV)", 1.0#, 3.0#, 1700, False)

        Wind_Col.Add("ASCE 7-16 (Category I)", 1.0#, 3.0#, 300, False)
        Wind_Col.Add("ASCE 7-16 (Category II)", 1.0#, 3.0#, 700, False)
        Wind_Col.Add("ASCE 7-16 (Category III)", 1.0#, 3.0#, 1700, False)
        Wind_Col.Add("ASCE 7-16 (Category IV)", 1.0#, 3.0#, 3000, False)

        Wind_Col.Add("BS CP 3 Ch 5", 1.0#, 3.0#, 50.0#, False)
        Wind_Col.Add("BS 6399 Pt 2 1997", 1.0#, 3600.0#, 50.0#, False)
        Wind_Col.Add("CICIND 1999", 1.0#, 600.0#, 50.0#, False)
        Wind_Col.Add("CICIND 2010", 1.0#, 600, 50, False)

        Wind_Col.Add("NBCC 2010", 1.0#, 3600.0#, 50.0#, False)
        Wind_Col.Add("NBCC 2015", 1.0#, 3600.0#, 50.0#, False)

        Me.cmbFrom.Items.Clear()
        Me.cmbTo.Items.Clear()

        For I As Integer = 0 To Wind_Col.Count - 1
            Me.cmbFrom.Items.Add(Wind_Col(I).Description)
            Me.cmbTo.Items.Add(Wind_Col(I).Description)
        Next

    End Sub

    ''' <summary>
    ''' Setting the text boxes raises TextChanged four times. Clearing Convert_Values first turns
    ''' those calls into no-ops, so only one conversion runs at the end.
    ''' </summary>
    Public Sub Update_Form()
        Convert_Values = False

        For I As Integer = 0 To Wind_Col.Count - 1
            ' A preset is found by matching the combo text against each description. A text that
            ' matches no preset leaves Wind_From or Wind_To and its text boxes unchanged.
            If Me.cmbFrom.Text = Wind_Col(I).Description Then
                Wind_From = Wind_Col(I)
                Me.txtOrigGust.Text = Str(Wind_From.Gust_Sec)
                Me.txtOrigRec.Text = Str(Wind_From.Recurrence)
            End If

            If Me.cmbTo.Text = Wind_Col(I).Description Then
                Wind_To = Wind_Col(I)
                Me.txtNewGust.Text = Str(Wind_To.Gust_Sec)
                Me.txtNewRec.Text = Str(Wind_To.Recurrence)
            End If
        Next

        Me.txtOrigSpeed.Enabled = True

        Me.txtNewSpeed.Enabled = False

        ' In standards mode, gust and recurrence come only from the presets, so their boxes are
        ' locked. In custom mode the combos are hidden and the boxes become editable, starting
        ' from the last preset values.
        If Me.rdStandards.Checked = True Then
            Me.txtOrigGust.Enabled = False
            Me.txtOrigRec.Enabled = False
            Me.txtNewGust.Enabled = False
            Me.txtNewRec.Enabled = False

            Me.lblFrom.Visible = True
            Me.lblTo.Visible = True
            Me.cmbFrom.Visible = True
            Me.cmbTo.Visible = True
        Else
            Me.txtOrigGust.Enabled = True
            Me.txtOrigRec.Enabled = True
            Me.txtNewGust.Enabled = True
            Me.txtNewRec.Enabled = True

            Me.lblFrom.Visible = False
            Me.lblTo.Visible = False
            Me.cmbFrom.Visible = False
            Me.cmbTo.Visible = False

        End If

        Convert_Values = True
        If Convert_Values = True Then Convert()

    End Sub

    ''' <summary>
    ''' Both combo boxes and both radio buttons send every change through Update_Form.
    ''' </summary>
    Private Sub cmbFrom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbFrom.SelectedIndexChanged
        Update_Form()
    End Sub

    Private Sub cmbTo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTo.SelectedIndexChanged
        Update_Form()
    End Sub

    Private Sub rdStandards_CheckedChanged(sender As Object, e As EventArgs) Handles rdStandards.CheckedChanged
        Update_Form()
    End Sub

    Private Sub rdCustom_CheckedChanged(sender As Object, e As EventArgs) Handles rdCustom.CheckedChanged
        Update_Form()
    End Sub
End Class
