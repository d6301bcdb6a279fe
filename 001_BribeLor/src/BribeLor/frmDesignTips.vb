' Shows a collection of design tips in a rich text box, giving each line its own colour, font size
' and style, and lets the user print or preview that text. On load, if any tips exist, a red,
' bold, centred block of three blank lines comes first, and then each tip is appended and
' formatted. Printing walks the box's text page by page. BeginPrint rewinds the shared iPrint
' position, and each PrintPage call continues from where the previous one stopped. Errors in
' loading and printing are shown through the custom message form.
Namespace BribeLor
Public Class frmDesignTips
    Private iPrint As Integer
    Private sr As System.IO.StreamReader
    Private TextFont As Font
    Private DesignTips As MecaLibrary.Meca_DesignTips.clsDesignTip_Collection = New MecaLibrary.Meca_DesignTips.clsDesignTip_Collection

    Private Sub frmDesignTips_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clearing first means formatting always starts at index 0, so the measured ranges cover
        ' only text added here.
        Me._outputBox.Clear()

        Try
            If DesignTips.Count > 0 Then
                With Me._outputBox
                    Dim LastIndex As Integer
                    Dim StartIndex As Integer
                    ' The length is taken before and after appending to get the exact range of the
                    ' new text. For example, from an empty box, three vbCrLf pairs take the length
                    ' from 0 to 6, so Select(0, 6) formats just that block.
                    StartIndex = .TextLength
                    .AppendText(vbCrLf)
                    .AppendText(vbCrLf)
                    .AppendText(vbCrLf)
                    LastIndex = .TextLength
                    .Select(StartIndex, LastIndex - StartIndex)
                    .SelectionColor = Color.Red
                    .SelectionFont = New Font("Microsoft Sans Serif", 12, FontStyle.Bold)
                    .SelectionAlignment = HorizontalAlignment.Center
                    ' Collapsing the selection leaves nothing highlighted before the next block is
                    ' appended and measured.
                    .SelectionLength = 0
                End With
            End If
            For index As Integer = 0 To DesignTips.Count - 1
                Dim DesignTip As MecaLibrary.Meca_DesignTips.clsDesignTip = DesignTips.Item(index)

                With Me._outputBox
                    Dim LastIndex As Integer
                    Dim StartIndex As Integer
                    StartIndex = .TextLength
                    .AppendText(DesignTip.Line & vbCrLf)
                    LastIndex = .TextLength
                    .Select(StartIndex, LastIndex - StartIndex)
                    .SelectionColor = DesignTip.Color
                    ' Only the font family is fixed. Colour, point size and FontStyle come from
                    ' each tip.
                    .SelectionFont = New Font("Microsoft Sans Serif", DesignTip.Size, DesignTip.Style)
                    .SelectionAlignment = HorizontalAlignment.Left
                    .SelectionLength = 0
                End With
            Next
            ' This puts the caret at the very start with nothing selected once all tips are
            ' written.
            Me._outputBox.Select(0, 0)
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try


    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            If PrintDialog2.ShowDialog = Windows.Forms.DialogResult.OK Then
                PrintDocument2.Print()

            End If
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

#Region "Print and PrintPreview"


    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Try
            ' The preview uses the same PrintDocument2 as printing, so it also runs through
            ' BeginPrint and PrintPage.
            pdPrintPreview.Document = PrintDocument2
            pdPrintPreview.ShowDialog()
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub


    Private Sub PrintDocument2_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument2.BeginPrint
        ' The position is reset for every print job, so a print after a preview, or a second
        ' preview, starts from the first character.
        iPrint = 0
    End Sub

    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        Try
            With _outputBox
                ' iPrint is passed as the start of the range and receives the position reached on
                ' this page. While that position is still short of TextLength, another PrintPage
                ' call is requested.
                iPrint = .Print(iPrint, .TextLength, e)
                If iPrint < .TextLength Then
                    e.HasMorePages = True
                Else
                    e.HasMorePages = False

                End If
            End With

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub PageSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PageSetup.Click
        PageSetupDialog2.ShowDialog()
    End Sub
#End Region

End Class
End Namespace
