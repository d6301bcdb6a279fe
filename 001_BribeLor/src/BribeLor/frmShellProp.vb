' Shows the section properties of a riser shell at one elevation, both for the composite stack the
' riser builds there and for the plain pipe alone, and lets the user print the view. A caller
' passes units and a riser to Launch_Form, which opens the form modally. Load, the elevation
' button and the corroded option all end in UpdateStack. UpdateStack clears the viewport VP, has
' the riser fill the corroded and uncorroded rectangle stacks, draws the selected stack and
' refills the grid. The print button renders VP to a bitmap, lays it over the form and prints the
' form.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports MecaLibrary.MecaUnits

Namespace BribeLor
Public Class frmShellProp

    ''' <summary>
    ''' Units code passed to every Unit_* conversion call, so the label, the input form and the grid
    ''' all show values in the caller's units.
    ''' </summary>
    Public Property Units_Form As String

    ''' <summary>
    ''' Default instance, replaced by Launch_Form before the form is shown, since Load reads it
    ''' through UpdateStack.
    ''' </summary>
    Public Property Riser As Riser.clsRiser = New Riser.clsRiser

    ''' <summary>
    ''' Elevation at which the stacks, diameter, thickness and corrosion are looked up; stored in
    ''' internal units and converted only for display and input.
    ''' </summary>
    Public Property Elev As Double

    Dim BitMp As Bitmap

    Public Sub New()

        '    This call is required by the designer. 
        InitializeComponent()

        '    Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Each opening starts at elevation 0 and fills the view at once; errors go to the custom
    ''' message box rather than stopping the load.
    ''' </summary>
    Private Sub frmSectProp_B_Circ_Rod_Load(sender As Object, e As EventArgs) Handles Me.Load

        Try

            Elev = 0
            UpdateStack()

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Edits the elevation through the shared input form: the current value is converted to display
    ''' units, and the entered value is converted back before the view is rebuilt.
    ''' </summary>
    Private Sub btnElev_Click(sender As Object, e As EventArgs) Handles btnElev.Click

        Dim form As New IxmeTo.frmInput

        Try
            form.ParamValue = Unit_Elev.SendStrToForm(Elev, Units_Form, False, True)
            form.Launch_Form(Resources2.StringTable.GetString(35662), Resources2.StringTable.GetString(34902) & Unit_Elev.UnitParenthesisStr(Units_Form))
            ' The Str result is passed to GetValFromForm, whose third argument is True here,
            ' unlike the False and True pair used when sending the value out.
            Elev = Unit_Elev.GetValFromForm(Str(form.ParamValue), Units_Form, True)

            ' Rebuilt only after a successful conversion; if any step throws, Elev and the view
            ' keep their previous state and a message is shown.
            UpdateStack()

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub


    ''' <summary>
    ''' Prints the form with a high-resolution image of the viewport laid over it.
    ''' </summary>
    Private Sub btnPrintForm_Click(sender As Object, e As EventArgs) Handles btnPrintForm.Click

        Try

            Dim DrawLayout = New Rectangle(PictureBox1.Location.X, PictureBox1.Location.Y, PictureBox1.Size.Width, PictureBox1.Size.Height)

            Dim NewSize As System.Drawing.Size = VP.Size
            ' Renders at twice the PictureBox size in each direction, for example 400 by 300 for a
            ' 200 by 150 box, so the stretched image stays sharp on paper.
            Dim RenderSize As New Size(DrawLayout.Width * 2, DrawLayout.Height * 2)

            ' Entities are regenerated and interface elements compiled before rendering, so the
            ' bitmap matches what UpdateStack last drew.
            VP.Entities.Regen()
            VP.CompileUserInterfaceElements()
            Dim BitMp = VP.RenderToBitmap(RenderSize, False, True)

            ' A copy is written as a BMP under the application data folder, using a file name
            ' taken from the string table.
            BitMp.Save(AppDataSetup.AppDataFileSetup.GetAppDataPath() & Resources2.StringTable.GetString(36136), ImageFormat.Bmp)

            ' The rendered image is stretched over the PictureBox and brought to the front,
            ' covering that area of the form while PrintForm1 captures it.
            PictureBox1.BackgroundImageLayout = ImageLayout.Stretch
            PictureBox1.BackgroundImage = BitMp
            PictureBox1.Visible = True
            PictureBox1.BringToFront()

            Dim PageSetupDialog1 As New PageSetupDialog

            PageSetupDialog1.PrinterSettings = New Printing.PrinterSettings
            PageSetupDialog1.PageSettings = New Printing.PageSettings
            PageSetupDialog1.PageSettings.Landscape = True

            ' Printer settings and margins are copied only when the user confirms and the printer
            ' is valid; PrintForm1 still prints after a cancel, with whatever settings it already
            ' had.
            If PageSetupDialog1.ShowDialog = DialogResult.OK Then
                If PageSetupDialog1.PrinterSettings.IsValid Then
                    PrintForm1.PrinterSettings = PageSetupDialog1.PrinterSettings
                    PrintForm1.PrinterSettings.DefaultPageSettings.Margins = New Margins(PageSetupDialog1.PageSettings.Margins.Left, PageSetupDialog1.PageSettings.Margins.Right,
                                                                                  PageSetupDialog1.PageSettings.Margins.Top, PageSetupDialog1.PageSettings.Margins.Bottom)

                End If

            End If

            PrintForm1.Print()

            ' The overlay is hidden once the print call returns, bringing back the live viewport.
            PictureBox1.Visible = False


        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Page handler for pdocForm; it draws the class-level BitMp with its top-left corner at
    ''' 100,100 on the page.
    ''' </summary>
    Private Sub pdocForm_PrintPage(sender As Object, e As PrintPageEventArgs) Handles pdocForm.PrintPage

        e.Graphics.DrawImage(BitMp, 100, 100)

    End Sub


    ''' <summary>
    ''' ShowDialog blocks until the user closes the form, so the caller gets control back only after
    ''' that; units and riser must be set first because Load uses them.
    ''' </summary>
    Public Sub Launch_Form(_Units As String, _Riser As Riser.clsRiser)

        Units_Form = _Units
        Me.Riser = _Riser

        Me.ShowDialog()

        Me.Close()

    End Sub

    Private Declare Function BitBlt Lib "gdi32.dll" (ByVal p0 As System.IntPtr, ByVal p1 As Integer, ByVal p2 As Integer, ByVal p3 As Integer, ByVal p4 As Integer, ByVal p5 As System.IntPtr, ByVal p6 As Integer, ByVal p7 As Integer, ByVal p8 As Integer) As Long


    ''' <summary>
    ''' Handles btnClose. After closing it forces a full generation 2 collection and waits for
    ''' pending finalizers.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
        GC.Collect(2)
        GC.WaitForPendingFinalizers()
    End Sub


    ''' <summary>
    ''' Rebuilds the drawing and the property grid for the current Elev and the selected corrosion
    ''' option.
    ''' </summary>
    Private Sub UpdateStack()

        ' VP is cleared before the Try, so a failure later leaves an empty view instead of a stale
        ' one.
        VP.Clear()

        Try

            'displaying the current elevation
            lblElev.Text = Unit_Elev.SendStrToForm(Elev, Units_Form, True, True)

            'creating stack including nodes from start node to end node (the next node following the "end node" if not directly covered by the end node)
            Dim Uncorroded_Stack As New MecaLibrary.Module_Rectangle.clsRectangle_Collection

            ' Both stacks are filled by Shell_Composite_Elev, which also returns whether the
            ' composite is treated as circular and chooses the grid branch below.
            Dim Corroded_Stack As New MecaLibrary.Module_Rectangle.clsRectangle_Collection

            'defining stack for uncorroded and corroded cases
            Dim IsCircular As Boolean = Riser.Shell_Composite_Elev(Elev, Corroded_Stack, Uncorroded_Stack)    'filling the current elevation and composite stack

            ' The diameter found at Elev is multiplied by 12 before use; a result of 0 means no
            ' diameter covers this elevation.
            Dim Pipe_OutsideDia As Double = Riser.Diameters.FindDia(Elev, Riser.Thickness, False) * 12

            'verifying a diameter is found
            If Pipe_OutsideDia = 0 Then
                ' Leaves with VP empty and the label updated; the grid is not touched on this path
                ' and keeps its earlier rows.
                Exit Sub
            End If

            'defining the thickness to consider corroded or uncorroded
            Dim Thickness As Double
            Dim Work_Stack As New MecaLibrary.Module_Rectangle.clsRectangle_Collection

            ' The option chooses both the drawn stack and the wall thickness; corroded thickness
            ' is the riser thickness minus the corrosion at the same elevation.
            If rdCorroded.Checked Then
                Corroded_Stack.Draw(VP, True)
                Thickness = Riser.Thickness.FindThk(Elev) - Riser.Corrosion.FindCor(Elev)
                Work_Stack = Corroded_Stack.Clone

            Else
                Uncorroded_Stack.Draw(VP, True)
                Thickness = Riser.Thickness.FindThk(Elev)
                Work_Stack = Uncorroded_Stack.Clone

            End If

            'analyzing the shape
            Work_Stack.Analyze()

            'Doing floating operations
            Dim Dia As Double = Pipe_OutsideDia

            ' Properties of the bare pipe ring that the composite is compared with. For Dia 10 and
            ' Thickness 0.5: Area = 0.25π(100 − 81) ≈ 14.92, Ix = π/64(10000 − 6561) ≈ 168.81, Sx
            ' = 168.81 / 5 ≈ 33.76, Rx = √(168.81 / 14.92) ≈ 3.36.
            Dim Area As Double = 0.25 * Math.PI * (Dia ^ 2 - (Dia - 2 * Thickness) ^ 2)

            Dim Ix As Double = Math.PI / 64 * (Dia ^ 4 - (Dia - 2 * Thickness) ^ 4)
            ' A ring is symmetric, so every y value equals the matching x value.
            Dim Iy As Double = Ix

            Dim Sx As Double = Ix / (Dia / 2)
            Dim Sy As Double = Sx

            Dim Rx As Double = (Ix / Area) ^ 0.5
            Dim Ry As Double = Rx

            ' The first column is a label from the string table, the second a value in form units,
            ' and the third the composite value divided by the bare pipe value.
            With dgv

                'switching the Allow user to add row property to false
                .AllowUserToAddRows = False
                .RowHeadersVisible = False

                'clearing previous results
                .Rows.Clear()

                ' Circular case: the analyzed composite stack supplies the principal angle,
                ' centroid and combined properties.
                If IsCircular Then

                    'adding values
                    'Stack Dimensions
                    .Rows.Add(Resources2.StringTable.GetString(36168), "")
                    ' Section header rows carry only a label and a silver background.
                    .Rows(.Rows.Count - 1).DefaultCellStyle.BackColor = Color.Silver

                    .Rows.Add(Resources2.StringTable.GetString(36254), Unit_Deg.SendStrToForm(Work_Stack.Comb_Princ_Angle, Units_Form, True, False))
                    .Rows.Add(Resources2.StringTable.GetString(36332), Unit_Len.SendStrToForm(Work_Stack.Comb_Xc, Units_Form, True, False))
                    .Rows.Add(Resources2.StringTable.GetString(36380), Unit_Len.SendStrToForm(Work_Stack.Comb_Yc, Units_Form, True, False))

                    .Rows.Add(Resources2.StringTable.GetString(36428), Unit_Len_2.SendStrToForm(Work_Stack.Comb_Area, Units_Form, True, False), Format(Work_Stack.Comb_Area / Area, Resources2.StringTable.GetString(36442)))
                    .Rows.Add(Resources2.StringTable.GetString(36456), Unit_Len_4.SendStrToForm(Work_Stack.Comb_Ix, Units_Form, True, False), Format(Work_Stack.Comb_Ix / Ix, Resources2.StringTable.GetString(36442)))
                    .Rows.Add(Resources2.StringTable.GetString(36518), Unit_Len_4.SendStrToForm(Work_Stack.Comb_Iy, Units_Form, True, False), Format(Work_Stack.Comb_Iy / Iy, Resources2.StringTable.GetString(36442)))

                    ' Imin and Imax are compared with Ix, which for the bare ring is also its Iy.
                    .Rows.Add(Resources2.StringTable.GetString(36580), Unit_Len_4.SendStrToForm(Work_Stack.Comb_Imin, Units_Form, True, False), Format(Work_Stack.Comb_Imin / Ix, Resources2.StringTable.GetString(36442)))
                    .Rows.Add(Resources2.StringTable.GetString(36656), Unit_Len_4.SendStrToForm(Work_Stack.Comb_Imax, Units_Form, True, False), Format(Work_Stack.Comb_Imax / Ix, Resources2.StringTable.GetString(36442)))

                    .Rows.Add(Resources2.StringTable.GetString(36732), Unit_Len_3.SendStrToForm(Work_Stack.Comb_Sx, Units_Form, True, False), Format(Work_Stack.Comb_Sx / Sx, Resources2.StringTable.GetString(36442)))
                    .Rows.Add(Resources2.StringTable.GetString(36788), Unit_Len_3.SendStrToForm(Work_Stack.Comb_Sy, Units_Form, True, False), Format(Work_Stack.Comb_Sy / Sy, Resources2.StringTable.GetString(36442)))

                    ' Smin and rmin are compared with Sx and Rx for the same reason.
                    .Rows.Add(Resources2.StringTable.GetString(36844), Unit_Len_3.SendStrToForm(Work_Stack.Comb_Smin, Units_Form, True, False), Format(Work_Stack.Comb_Smin / Sx, Resources2.StringTable.GetString(36442)))

                    .Rows.Add(Resources2.StringTable.GetString(36914), Unit_Len.SendStrToForm(Work_Stack.Comb_rx, Units_Form, True, False), Format(Work_Stack.Comb_rx / Rx, Resources2.StringTable.GetString(36442)))
                    .Rows.Add(Resources2.StringTable.GetString(36978), Unit_Len.SendStrToForm(Work_Stack.Comb_ry, Units_Form, True, False), Format(Work_Stack.Comb_ry / Ry, Resources2.StringTable.GetString(36442)))
                    .Rows.Add(Resources2.StringTable.GetString(37042), Unit_Len.SendStrToForm(Work_Stack.Comb_rmin, Units_Form, True, False), Format(Work_Stack.Comb_rmin / Rx, Resources2.StringTable.GetString(36442)))

                    ' The second section lists the bare pipe values alone, with no ratio.
                    .Rows.Add(Resources2.StringTable.GetString(37100), "")
                    .Rows(.Rows.Count - 1).DefaultCellStyle.BackColor = Color.Silver

                    .Rows.Add(Resources2.StringTable.GetString(37164), Unit_Len.SendStrToForm(Pipe_OutsideDia, Units_Form, True, False), "")
                    .Rows.Add(Resources2.StringTable.GetString(37198), Unit_Len.SendStrToForm(Thickness, Units_Form, True, False), "")
                    .Rows.Add(Resources2.StringTable.GetString(36428), Unit_Len_2.SendStrToForm(Area, Units_Form, True, False), "")

                    .Rows.Add(Resources2.StringTable.GetString(37222), Unit_Len_4.SendStrToForm(Ix, Units_Form, True, False), "")

                    .Rows.Add(Resources2.StringTable.GetString(37262), Unit_Len_3.SendStrToForm(Sx, Units_Form, True, False), "")

                    .Rows.Add(Resources2.StringTable.GetString(37298), Unit_Len.SendStrToForm(Rx, Units_Form, True, False), "")

                Else

                    ' Non-circular case: the composite results are not used. The rows show the
                    ' bare pipe values, a zero angle and centroid, and ratios of each value to
                    ' itself, which are 1 whenever the value is nonzero.
                    .Rows.Add(Resources2.StringTable.GetString(37340), "")
                    .Rows(.Rows.Count - 1).DefaultCellStyle.BackColor = Color.Silver

                    .Rows.Add(Resources2.StringTable.GetString(37426), Unit_Deg.SendStrToForm(0, Units_Form, True, False))
                    .Rows.Add(Resources2.StringTable.GetString(36332), Unit_Len.SendStrToForm(0, Units_Form, True, False))
                    .Rows.Add(Resources2.StringTable.GetString(36380), Unit_Len.SendStrToForm(0, Units_Form, True, False))

                    .Rows.Add(Resources2.StringTable.GetString(36428), Unit_Len_2.SendStrToForm(Area, Units_Form, True, False), Format(Area / Area, Resources2.StringTable.GetString(36442)))
                    .Rows.Add(Resources2.StringTable.GetString(36456), Unit_Len_4.SendStrToForm(Ix, Units_Form, True, False), Format(Ix / Ix, Resources2.StringTable.GetString(36442)))
                    .Rows.Add(Resources2.StringTable.GetString(36518), Unit_Len_4.SendStrToForm(Ix, Units_Form, True, False), Format(Ix / Ix, Resources2.StringTable.GetString(36442)))

                    .Rows.Add(Resources2.StringTable.GetString(36580), Unit_Len_4.SendStrToForm(Ix, Units_Form, True, False), Format(Ix / Ix, Resources2.StringTable.GetString(36442)))
                    .Rows.Add(Resources2.StringTable.GetString(36656), Unit_Len_4.SendStrToForm(Ix, Units_Form, True, False), Format(Ix / Ix, Resources2.StringTable.GetString(36442)))

                    .Rows.Add(Resources2.StringTable.GetString(36732), Unit_Len_3.SendStrToForm(Sx, Units_Form, True, False), Format(Sx / Sx, Resources2.StringTable.GetString(36442)))
                    .Rows.Add(Resources2.StringTable.GetString(36788), Unit_Len_3.SendStrToForm(Sx, Units_Form, True, False), Format(Sx / Sx, Resources2.StringTable.GetString(36442)))

                    .Rows.Add(Resources2.StringTable.GetString(36844), Unit_Len_3.SendStrToForm(Sx, Units_Form, True, False), Format(Sx / Sx, Resources2.StringTable.GetString(36442)))

                    .Rows.Add(Resources2.StringTable.GetString(36914), Unit_Len.SendStrToForm(Rx, Units_Form, True, False), Format(Rx / Rx, Resources2.StringTable.GetString(36442)))
                    .Rows.Add(Resources2.StringTable.GetString(36978), Unit_Len.SendStrToForm(Rx, Units_Form, True, False), Format(Rx / Rx, Resources2.StringTable.GetString(36442)))
                    .Rows.Add(Resources2.StringTable.GetString(37042), Unit_Len.SendStrToForm(Rx, Units_Form, True, False), Format(Rx / Rx, Resources2.StringTable.GetString(36442)))

                    .Rows.Add(Resources2.StringTable.GetString(37100), "")
                    .Rows(.Rows.Count - 1).DefaultCellStyle.BackColor = Color.Silver

                    .Rows.Add(Resources2.StringTable.GetString(37164), Unit_Len.SendStrToForm(Pipe_OutsideDia, Units_Form, True, False), "")
                    .Rows.Add(Resources2.StringTable.GetString(37198), Unit_Len.SendStrToForm(Thickness, Units_Form, True, False), "")
                    .Rows.Add(Resources2.StringTable.GetString(36428), Unit_Len_2.SendStrToForm(Area, Units_Form, True, False), "")

                    .Rows.Add(Resources2.StringTable.GetString(37222), Unit_Len_4.SendStrToForm(Ix, Units_Form, True, False), "")

                    .Rows.Add(Resources2.StringTable.GetString(37262), Unit_Len_3.SendStrToForm(Sx, Units_Form, True, False), "")

                    .Rows.Add(Resources2.StringTable.GetString(37298), Unit_Len.SendStrToForm(Rx, Units_Form, True, False), "")

                End If

            End With

        Catch ex As Exception
            ' Passes errors to the caller; every caller of UpdateStack wraps it and shows a
            ' message.
            Throw ex
        End Try


    End Sub

    ''' <summary>
    ''' Fires whenever rdCorroded becomes checked or unchecked, so switching options redraws the
    ''' stack and refills the grid with the other thickness.
    ''' </summary>
    Private Sub Option_CheckedChanged(sender As Object, e As EventArgs) Handles rdCorroded.CheckedChanged
        Try
            UpdateStack()
        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub
End Class
End Namespace
