Imports System.Drawing.Printing
Imports System.IO
Imports System.Reflection

''' <summary>
''' The forms' "Print Form" buttons print the form's image through PrintForm (its stand-in).
''' </summary>
Public Class PrintTests

    ''' <summary>
    ''' Base plate (Mainmenu > mnuBP, 002 frmBaseplate): Print Form, with the page setup dismissed (no
    ''' printer here: Mono says so and the print goes on, as the handler means) and PrintForm set to
    ''' print to a file, writes the image of the form: its client size, the Print Form button's face
    ''' where the button is, the form's back colour in its corner.
    ''' </summary>
    <Fact>
    Public Sub BaseplateFormPrintsItsImageToAFile()
        Dim mm As BribeLor.Mainmenu = DrawingTests.DrawDemoStack()
        Dim file As String = Path.Combine(Path.GetTempPath(), "PrintTests_" & Guid.NewGuid.ToString("N") & ".png")
        Dim formSize As Size, back As Color, btn As Button = Nothing
        Try
            FormDriver.Answer(Sub() mm.mnuBP_Click(Nothing, EventArgs.Empty),
                              Sub(f)
                                  Dim pf As Object = f.GetType.GetProperty("PrintForm1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                                  pf.PrintAction = PrintAction.PrintToFile
                                  pf.PrintFileName = file
                                  formSize = f.ClientSize
                                  back = f.BackColor
                                  btn = FormDriver.Find(Of Button)(f, "btnPrint")
                                  f.BeginInvoke(New Action(Sub()
                                                               btn.PerformClick()
                                                               f.Close()
                                                           End Sub))
                              End Sub)
            Using img As New Bitmap(file)
                Assert.Equal(formSize, img.Size)
                Assert.Equal(back.ToArgb(), img.GetPixel(1, 1).ToArgb())
                Assert.Equal(btn.BackColor.ToArgb(), img.GetPixel(btn.Left + 6, btn.Top + btn.Height \ 2).ToArgb())
            End Using
        Finally
            If System.IO.File.Exists(file) Then System.IO.File.Delete(file)
        End Try
    End Sub
End Class
