' Confirms a customization choice in a modal dialog and can print the text box contents.
' LaunchForm seeds the stored flag and blocks in ShowDialog until the form closes, so callers read
' ChkCustomized afterwards. OK is enabled only while the checkbox is ticked, and it then sets the
' flag to True; Cancel leaves the seeded value.
Option Strict Off
Option Explicit On

Public Class frmCustomDesignCode
    Dim _chkCustomized As Boolean = False

    ''' <summary>
    ''' Declared without a type, so under Option Strict Off it is Object.
    ''' </summary>
    Public Property ChkCustomized()
        Get
            Return _chkCustomized
        End Get
        Set(value)
            _chkCustomized = value
        End Set
    End Property

#Region "Default Method as Form Creation Replacement"
    'Default Method as Form Creation Replacement
    Public Sub LaunchForm(ByVal _chk As Boolean)
            ' The flag must be set before ShowDialog, which does not return until the form closes.
            _chkCustomized = _chk
            ShowDialog()
        End Sub
#End Region

    Private Sub frmCustomDesignCode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Applies the same rule as CheckedChanged so that OK starts in step with the checkbox.
        If chkCustomize.Checked = True Then
            btnOk.Enabled = True
        Else
            btnOk.Enabled = False
        End If
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If chkCustomize.Checked = True Then
            ' An unticked box leaves the flag as LaunchForm seeded it.
            ChkCustomized = True

        End If
        Me.Close()

    End Sub

    Private Sub chkCustomize_CheckedChanged(sender As Object, e As EventArgs) Handles chkCustomize.CheckedChanged
        If chkCustomize.Checked = True Then
            btnOk.Enabled = True
        Else
            btnOk.Enabled = False
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Try
            Dim printDialog1 As New PrintDialog
            printDialog1.AllowSomePages = True
            printDialog1.ShowHelp = True
            ' Attaching the document lets the printer chosen in the dialog apply to Print.
            printDialog1.Document = PrintDocument1
            Dim dr As DialogResult = printDialog1.ShowDialog()
            If dr = System.Windows.Forms.DialogResult.OK Then
                PrintDocument1.Print()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Try
            ' Text wraps inside a box the size of the text box, placed at (100, 200). HasMorePages
            ' is never set, so only one page prints.
            e.Graphics.DrawString(TextBox1.Text, TextBox1.Font, Brushes.Black, New RectangleF(100, 200, TextBox1.Width, TextBox1.Height))
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
End Class
