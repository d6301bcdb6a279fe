' Gives the guy lug viewport a right-click menu whose Delete and Change Text items hand off to
' Viewport_Delete and Viewport_ChangeText. It also handles two buttons. Reset clears the recorded
' viewport edits in Chg_Viewport and redraws the lug. Print renders the viewport into a bitmap,
' shows that bitmap in PictureBox3 in front of the viewport, prints the form, and then puts the
' live viewport back on top.
Option Explicit On
Option Strict On

Imports MecaLibrary
Imports MecaLibrary.Module_Eyeshot
Imports MecaLibrary.Module_Geometry

Partial Public Class frmGuyLugDetail
    Inherits System.Windows.Forms.Form

#Region " Viewport "

    ''' <summary>
    ''' Each call builds a new ContextMenu and replaces the one already on vpGuyLug.
    ''' </summary>
    Private Sub AddContextMenu()
        Dim menu As New ContextMenu
        Try

            Dim menuItemDel As New MenuItem("Delete")
            AddHandler menuItemDel.Click, AddressOf menuItemDel_Click

            Dim menuItemChg As New MenuItem("Change Text")
            AddHandler menuItemChg.Click, AddressOf menuItemChg_Click

            menu.MenuItems.Add(menuItemDel)
            menu.MenuItems.Add(menuItemChg)
            Me.vpGuyLug.ContextMenu = menu

        Catch ex As Exception : Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Runs the viewport delete routine for the Delete menu item.
    ''' </summary>
    Private Sub menuItemDel_Click(sender As Object, e As EventArgs)
        Try

            Viewport_Delete()

        Catch ex As Exception : Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Runs the viewport text-change routine for the Change Text menu item.
    ''' </summary>
    Private Sub menuItemChg_Click(sender As Object, e As EventArgs)
        Try

            Viewport_ChangeText()

        Catch ex As Exception : Throw ex
        End Try
    End Sub

#End Region 'Viewport

    Private Sub btnResetGraphics_Click(sender As System.Object, e As System.EventArgs) Handles btnResetGraphics.Click
        Dim intAns As Integer = MessageBox.Show("If you proceed any changes you have made will be lost, such as deleting dimension, changing text or" _
                                                & " relocating dimension lines.  Do you want to proceed?  (Yes to erase changes, and No to leave changes as-is)", "Proceed?", MessageBoxButtons.YesNoCancel)
        Try

            ' Only Yes continues, so choosing No or Cancel leaves the recorded changes and the
            ' drawing as they are.
            If intAns <> DialogResult.Yes Then Exit Sub

            'Reset Change Object
            Chg_Viewport.Clear()

            'Re-draw Guy Lug
            Draw_GuyLug()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnPrintForm_Click(sender As System.Object, e As System.EventArgs) Handles btnPrintForm.Click
        Try

            'Place pictureBox to Front and Viewport to Back
            vpGuyLug.SendToBack()
            ' The picture box covers the viewport so the printed form shows a static image in
            ' place of the live control.
            PictureBox3.BringToFront()

            'Get current pictureBox size
            Dim recBounds As Rectangle = New Rectangle(PictureBox3.Location.X, PictureBox3.Location.Y, PictureBox3.Size.Width, PictureBox3.Size.Height)
            Dim originalSize As System.Drawing.Size = vpGuyLug.Size
            ' The bitmap is twice the picture box size, so a 400x300 box gives an 800x600 render,
            ' which is then stretched down for a sharper print.
            Dim sizeToUse As New Size(recBounds.Width * 2, recBounds.Height * 2)
            ' Entities and interface elements are rebuilt before rendering, so the bitmap reflects
            ' the current drawing state.
            vpGuyLug.Entities.Regen()
            vpGuyLug.CompileUserInterfaceElements()

            'Render Plan View to Bitmap
            Dim secondBitmap As Bitmap = vpGuyLug.RenderToBitmap(sizeToUse, False, True)

            'Show Bitmap in pictureBox
            PictureBox3.BackgroundImageLayout = ImageLayout.Stretch
            PictureBox3.BackgroundImage = secondBitmap
            PictureBox3.Visible = True

            'Show page setup dialog
            Dim PageSetupDialog As New PageSetupDialog
            PageSetupDialog.PrinterSettings = New System.Drawing.Printing.PrinterSettings()
            PageSetupDialog.PageSettings = New System.Drawing.Printing.PageSettings()
            ' The page setup dialog opens in landscape by default.
            PageSetupDialog.PageSettings.Landscape = True

            'Verify values entered by user are correct
            If PageSetupDialog.ShowDialog() = DialogResult.OK Then
                'Check there are not missing settings
                If PageSetupDialog.PrinterSettings.IsValid Then
                    'Assign user values to PrintForm
                    PrintForm1.PrinterSettings = PageSetupDialog.PrinterSettings
                    ' Margins are set to zero only when the user accepts the dialog with valid
                    ' settings.
                    PrintForm1.PrinterSettings.DefaultPageSettings.Margins = New System.Drawing.Printing.Margins(0, 0, 0, 0)
                End If
            End If

            'Print Form
            PrintForm1.Print()

            'Place pictureBox to Back and Viewport to Front
            vpGuyLug.BringToFront()
            ' These lines undo the swap made before rendering and hide the bitmap again.
            PictureBox3.SendToBack()
            PictureBox3.Visible = False

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
End Class
