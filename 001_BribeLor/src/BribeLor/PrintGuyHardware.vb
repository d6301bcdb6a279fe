' Prints a guy-wire hardware report with one page per guy set, using System.Drawing.Printing.
' PrintGuyWireHardware stores the guy system and unit system in fields, lets the user pick a
' printer, and starts the PrintDocument. Each PrintPage call draws a header, a border, termination
' and adjuster images, a NOTES list and a HARDWARE list of text lines, and a table of per-guy
' values. The handler fills the shared column arrays through ClearTable and then GWTableData
' before GWTable reads them, so those calls must stay in that order. Static counters in the
' handler choose the set for the page and decide whether another page follows, and they reset
' after the last page.
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.Module_Guys
Imports System.Drawing.Printing

Namespace BribeLor
Partial Module PrintGuyHardware

    Partial Public Class clsPrintGuyHardware

        ''' <summary>
        ''' Guy system to print. PrintGuyWireHardware replaces it before each job. The PrintPage
        ''' handler then reads its GuySets, GuysPerSet, Symmetrical, Settings and NumGuys() on every
        ''' page, so changing it during a job changes the pages that follow.
        ''' </summary>
        Public GuySys As New clsGuySys

        Dim Page_Count As Short

        ''' <summary>
        ''' WithEvents lets the Handles clause on PrintGW_PrintPage attach that method to this
        ''' document's PrintPage event. Calling Print() on this object is the only thing in this
        ''' class that drives the page loop, and the printer settings chosen in the dialog are
        ''' copied onto it just before that call.
        ''' </summary>
        Dim WithEvents PrintGW As New System.Drawing.Printing.PrintDocument 'object for printing the Guy Wire Hardware

        '**********************************************************************
        'Guy Wire Forces Variables
        '**********************************************************************
        Dim GuyUnits As String ' sets the units for the Guys
        Dim Layout_Left As Single 'string to hold dimensions for page layout
        Dim Layout_Top As Single 'string to hold dimensions for page layout
        Dim Layout_Right As Single 'string to hold dimensions for page layout
        Dim Layout_Bottom As Single 'string to hold dimensions for page layout
        Dim Layout_Width As Single 'string to hold dimensions for page layout
        Dim Layout_Height As Single 'string to hold dimensions for page layout
        Dim Layout_PosX As Single 'string to hold dimensions for page layout
        Dim Layout_PosY As Single 'string to hold dimensions for page layout
        ''' <summary>
        ''' Titles of columns 1 to 15; index 0 is never used. GWTable counts columns up to the first
        ''' empty title. A title left over from an earlier page would therefore add an extra column
        ''' unless ClearTable empties the array first.
        ''' </summary>
        Dim Column_Titles() As String 'Array to hold column titles
        ''' <summary>
        ''' Second heading row for each column. GWTableData stores the unit label here, and GWTable
        ''' prints a value that begins with SPACE as a blank. Its length also counts when GWTable
        ''' sets the column width.
        ''' </summary>
        Dim Column_Titles_Metric() As String 'Array to hold Metric column titles
        ''' <summary>
        ''' Formatted cell text addressed as (column, row), with both counted from 1. GWTableData
        ''' writes it and GWTable reads it. New sizes it to 15 columns by 5000 rows.
        ''' </summary>
        Dim Table_Data(,) As String 'Array to hold data to be printed for each column
        ''' <summary>
        ''' Together with Column_Decimals this sets a column's minimum width in GWTable as digits +
        ''' decimals + 1. Values of 3 and 3 therefore reserve 7 characters, even when the title is
        ''' shorter.
        ''' </summary>
        Dim Column_Digits() As Single 'Array to hold the number of decimals for each column
        ''' <summary>
        ''' Besides its share of the width, the decimals value also picks the F format that
        ''' GWTableData uses to turn each number into text.
        ''' </summary>
        Dim Column_Decimals() As Single 'Array to hold the number of decimals for each column
        Dim GW_Notes() As String 'Array to hold Notes 1-15 on the guy wire form.

        '*****************************************************************************************************
        '*****************************************************************************************************
        '********************** GUY WIRES HARDWARE **********************************************************
        Sub PrintGuyWireHardware(_GuySys As clsGuySys, _Units As String)
            ' The dialog only picks the printer and its settings. If the user cancels, nothing
            ' prints, but the fields set below already hold the new system and units.
            Dim PrintDialog1 As New PrintDialog

            Try

                ' Kept in fields because the PrintPage handler receives only the event arguments.
                ' It reads the system and the unit choice from here on every page.
                GuySys = _GuySys
                GuyUnits = _Units

                ' Only an OK result copies the chosen PrinterSettings onto the document and starts
                ' printing.
                If PrintDialog1.ShowDialog = DialogResult.OK Then
                    PrintGW.PrinterSettings = PrintDialog1.PrinterSettings
                    ' Print() raises PrintPage once per page and returns after the page that
                    ' leaves HasMorePages False. Any exception thrown inside the handler reaches
                    ' the caller through the Catch blocks.
                    Me.PrintGW.Print()
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Draws one page for the guy set at GuySetNo. It draws the header, border and images, then
        ''' fills text slots for the NOTES and HARDWARE lists, then builds the per-guy table. Last,
        ''' it advances the counters and asks for another page while pages remain.
        ''' </summary>
        Sub PrintGW_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintGW.PrintPage 'Prints the Guy Wire Hardware of each Guy Wire for Each Guy Set.
            ' Static locals keep their values between PrintPage calls on the same instance, which
            ' is how each new page moves on to the next set. Both are set back to 0 after the last
            ' page, so the next job from this instance starts again at the first set.
            Static GWNumber As Integer = 0
            Static GuySetNo As Integer = 0
            ' Filled near the end of the page from GuySys.NumGuys() and compared with the page
            ' counter to decide whether another page follows.
            Dim NumGuyWires As Integer = 0
            Try
                ' GuySetNo counts from 0 and indexes GuySets directly. The set's Hardware object
                ' supplies every termination and adjuster value used below.
                Dim GuySet As clsGuySet = GuySys.GuySets(GuySetNo)
                Dim GuySetHardware As clsGuyHardware = GuySet.Hardware
                ' The printed set number is one more than the index, so index 0 prints as #1. The
                ' elevation text comes from Unit_Elev2 formatted in the chosen units.
                Dim Header As String = "Guy Wire Hardware for GuySet #" & (GuySetNo + 1) & ", Elevation: " & Unit_Elev2.SendStrToForm(GuySet.Elev, GuyUnits, True, True)

                'the attachment and the guy-wire, the type, wire size, UTS (Ultimate Tensile Strength, Final 
                'Sag and Pre-tension. The second part is a table of the dimensions, number of rope clips, wt. of clips, wt. of each termination
                '**********************************************************************
                'Location for the GW Hardware Report
                '**********************************************************************

                Dim Header_Size As Single
                Dim Header_PosX As Single
                Dim Header_PosY As Single
                Dim Top_Margin As Single
                Dim Height_Char As Single
                Dim Left_Margin_Initial As Single
                Dim Chg_Char_Per_Inch As Integer
                Dim Current_Font As Font

                Header_Size = 0.95 'percent of available page for data.
                Top_Margin = 0          'starting position in percent off dimension of page.
                Left_Margin_Initial = 0 'starting position in percent off dimension of page.
                Chg_Char_Per_Inch = 0
                Height_Char = 0         'starting height for text
                Current_Font = New Font("Times New Roman", 12, FontStyle.Regular)
                Height_Char = e.MarginBounds.Height / Current_Font.GetHeight(e.Graphics) 'Size of Character
                Header_PosX = e.PageBounds.Left + e.PageBounds.Width * 0.25  'left starting position for data collums
                ' With PageBounds at 0,0 and 850 by 1100, the header starts 212.5 across and 1100
                ' × (1 − 0.95) / 2 = 27.5 down. The next line then lowers it to 27.5 × 1.4 = 38.5.
                Header_PosY = e.PageBounds.Top + e.PageBounds.Height * (1 - Header_Size) / 2
                Header_PosY = Header_PosY * 1.4 '
                '*************************************************
                e.Graphics.DrawString(Header, New Font("Times New Roman", 12, FontStyle.Bold), Brushes.Black, Header_PosX, Header_PosY)

                '****************************************************************
                GWDrawBorder(e) 'Draws the border around the report. 
                '*************************************************************************************
                Dim percLeft As Single = 0.05 'LEFT position for image. INCH
                Dim percTop As Single = 0.07 'TOP position for image. INCH

                ' The termination image sits 5% in from the left and 7% down, which is 42.5, 77 on
                ' an 850 by 1100 page. GWNotesUpper starts its NOTES list at the same 7% height,
                ' half way across, so the image and the list sit side by side.
                Dim pLeft As Single = e.PageBounds.Left + e.PageBounds.Width * percLeft
                Dim pTop As Single = e.PageBounds.Top + e.PageBounds.Height * percTop
                'draws the guywire termination type image

                If GuySetHardware.GuyTerm = "THIMBLE" Then
                    e.Graphics.DrawImage(Image.FromFile(My.Application.Info.DirectoryPath & "\Printing\Guy Images\Image16.png"), pLeft, pTop)
                ElseIf GuySetHardware.GuyTerm = "ROPE_CLIPS" Then
                    e.Graphics.DrawImage(Image.FromFile(My.Application.Info.DirectoryPath & "\Printing\Guy Images\Image03.png"), pLeft, pTop)
                End If

                Dim percLeft1 As Single = 0.05 'LEFT position for image. INCH
                Dim percTop1 As Single = 0.43 'TOP position for image. INCH

                ' The adjuster image goes 43% down the page. GWNotesBottom starts its HARDWARE
                ' list at the same height, half way across.
                Dim Poss_Left As Single = e.PageBounds.Left + e.PageBounds.Width * percLeft1
                Dim Poss_Top As Single = e.PageBounds.Top + e.PageBounds.Height * percTop1
                'draws the takeup or turnbuckle image
                If GuySetHardware.Adj = "TAKEUP" Then
                    e.Graphics.DrawImage(Image.FromFile(My.Application.Info.DirectoryPath & "\Printing\Guy Images\Image04.png"), Poss_Left, Poss_Top)
                End If
                ' For TURNBUCKLE the image depends on EndTerm. When EndTerm is THIMBLE it also
                ' depends on AdjType being OPEN or CLOSED. Any combination not listed draws no
                ' adjuster image.
                If GuySetHardware.Adj = "TURNBUCKLE" Then
                    If GuySetHardware.EndTerm = "ROPE_CLIPS" Then
                        e.Graphics.DrawImage(Image.FromFile(My.Application.Info.DirectoryPath & "\Printing\Guy Images\Image17.png"), Poss_Left, Poss_Top)
                    ElseIf GuySetHardware.EndTerm = "THIMBLE" Then
                        If GuySetHardware.AdjType = "OPEN" Then
                            e.Graphics.DrawImage(Image.FromFile(My.Application.Info.DirectoryPath & "\Printing\Guy Images\Image59.png"), Poss_Left, Poss_Top)
                        ElseIf GuySetHardware.AdjType = "CLOSED" Then
                            e.Graphics.DrawImage(Image.FromFile(My.Application.Info.DirectoryPath & "\Printing\Guy Images\Image60.png"), Poss_Left, Poss_Top)
                        End If
                    End If
                End If

                ' Numbered text slots shared by both lists. They are filled by termination and
                ' adjuster type, then passed to GWNotesUpper and GWNotesBottom. Both print each
                ' non-empty slot in order and skip empty ones without leaving a gap, so the slot
                ' number sets the order, not the position on the page.
                Dim Hardware1 As String = ""
                Dim Hardware2 As String = ""
                Dim Hardware3 As String = ""
                Dim Hardware4 As String = ""
                Dim Hardware5 As String = ""
                Dim Hardware6 As String = ""
                Dim Hardware7 As String = ""
                Dim Hardware8 As String = ""
                Dim Hardware9 As String = ""
                Dim Hardware10 As String = ""
                Dim Hardware11 As String = ""
                Dim Hardware12 As String = ""
                Dim Hardware13 As String = ""
                Dim Hardware14 As String = ""
                Dim Hardware15 As String = ""
                Dim Hardware16 As String = ""
                Dim Hardware17 As String = ""
                Dim Hardware18 As String = ""
                Dim Hardware19 As String = ""
                Dim Hardware20 As String = ""
                Dim Hardware21 As String = ""
                Dim Hardware22 As String = ""
                Dim Hardware23 As String = ""
                Dim Hardware24 As String = ""
                Dim Hardware25 As String = ""
                Dim Hardware26 As String = ""
                Dim Hardware27 As String = ""

                ' Slots 1 to 4 are filled for every set, so the NOTES list always has at least
                ' these four lines whatever the termination is.
                Hardware1 = "Diameter of Wire Rope: " & Unit_Len.SendStrToForm(GuySet.Dia, GuyUnits, True, False)
                Hardware2 = "Pre-Tension: " & Unit_Force_Big.SendStrToForm(GuySet.Pretension, GuyUnits, True, False)
                Hardware3 = "Classification: " & GuySet.Type_Guy
                Hardware4 = "Minimum Break Strength: " & Unit_Force_Big.SendStrToForm(GuySet.BS, GuyUnits, True, False)
                ' The text details depend on GuyTerm being Rope Clips or Spelter. Any other value
                ' leaves slots 5 onward blank, and only the four general lines appear under NOTES.
                If GuySetHardware.GuyTerm = "Rope Clips" Then
                    Dim RopeClips As clsRopeClips = GuySetHardware.RopeClips
                    Dim Thimble As clsThimble = GuySetHardware.Thimble
                    Dim Shackle As clsShackle = GuySetHardware.Shackle

                    ' In the rope-clip layout, slots 5 to 10 hold the clips, 11 to 15 the thimble,
                    ' and 16 to 20 the shackle, each read from its own object on the set's
                    ' Hardware.
                    Hardware5 = "ROPE CLIPS"
                    Hardware6 = "Num Of Rope Clips: " & Unit_Integer.SendStrToForm(RopeClips.Num_Clips, GuyUnits, False, False)
                    Hardware7 = "Tubing Dim: " & Unit_Len.SendStrToForm(RopeClips.Rope_Turnback, GuyUnits, True, False)
                    ' The turnback length is shared over the gaps between clips. For example, a
                    ' turnback of 30 with 4 clips prints 30 / (4 − 1) = 10.
                    Hardware8 = "Tubing Per Clip: " & Unit_Len.SendStrToForm(RopeClips.Rope_Turnback / (RopeClips.Num_Clips - 1), GuyUnits, True, False)
                    Hardware9 = "Torque: " & Unit_Moment.SendStrToForm(RopeClips.Torque, GuyUnits, True, False)
                    Hardware10 = "Weight: " & Unit_Wt.SendStrToForm(RopeClips.Weight, GuyUnits, True, False)
                    Hardware11 = "THIMBLE"
                    Hardware12 = "I.D.: " & Unit_Len.SendStrToForm(Thimble.D_Inside_Dia, GuyUnits, True, False)
                    Hardware13 = "B: " & Unit_Len.SendStrToForm(Thimble.B_Inside_Length, GuyUnits, True, False)
                    Hardware14 = "Weight: " & Unit_Wt.SendStrToForm(Thimble.Weight, GuyUnits, True, False)
                    Hardware15 = "Model: " & Unit_String.SendStrToForm(Thimble.Model, GuyUnits, False, False)
                    Hardware16 = "Pin Size: " & Unit_Len.SendStrToForm(Shackle.Pin_size, GuyUnits, True, False)
                    Hardware17 = "Inside Depth: " & Unit_Len.SendStrToForm(Shackle.Inside_Depth, GuyUnits, True, False)
                    Hardware18 = "Jaw Width: " & Unit_Len.SendStrToForm(Shackle.Jaw_Width, GuyUnits, True, False)
                    Hardware19 = "Safe Working Load: " & Unit_Force_Big.SendStrToForm(Shackle.Capacity, GuyUnits, True, False)
                    Hardware20 = "Model No.: " & Shackle.Model

                ElseIf GuySetHardware.GuyTerm = "Spelter" Then
                    ' The Spelter layout uses slots 5 to 10 only. Its part number is converted
                    ' with CStr, not through a unit formatter.
                    Dim Spelter As clsSpelter = GuySetHardware.Spelter
                    Hardware5 = "Part No.: " & CStr(Spelter.PartNo_G416)
                    Hardware6 = "THIMBLE SPELTER"
                    Hardware7 = "Dia. Pin: " & Unit_Len.SendStrToForm(Spelter.D_Pin_Dia, GuyUnits, True, False)
                    Hardware8 = "C (Jaw Width): " & Unit_Len.SendStrToForm(Spelter.C_Jaw_Width, GuyUnits, True, False)
                    Hardware9 = "L (Jaw Depth): " & Unit_Len.SendStrToForm(Spelter.L_Jaw_Depth, GuyUnits, True, False)
                    Hardware10 = "Weight: " & Unit_Wt.SendStrToForm(Spelter.Weight, GuyUnits, True, False)
                End If

                ' Draws the NOTES heading and the non-empty slots 1 to 21 in the upper right of
                ' the page, starting level with the termination image.
                GWNotesUpper(e, Hardware1, Hardware2, Hardware3, Hardware4, Hardware5, Hardware6, Hardware7, Hardware8, Hardware9, Hardware10, Hardware11, Hardware12, Hardware13, Hardware14, Hardware15, Hardware16, Hardware17, Hardware18, Hardware19, Hardware20, Hardware21)
                '****************************************************************
                Hardware1 = ""
                ' Every slot is blanked before the lower block because each branch below fills
                ' only some slots. A value left from the NOTES block would otherwise print again
                ' under HARDWARE.
                Hardware2 = ""
                Hardware3 = ""
                Hardware4 = ""
                Hardware5 = ""
                Hardware6 = ""
                Hardware7 = ""
                Hardware8 = ""
                Hardware9 = ""
                Hardware10 = ""
                Hardware11 = ""
                Hardware12 = ""
                Hardware13 = ""
                Hardware14 = ""
                Hardware15 = ""
                Hardware16 = ""
                Hardware17 = ""
                Hardware18 = ""
                Hardware19 = ""
                Hardware20 = ""
                Hardware21 = ""
                Hardware22 = ""
                Hardware23 = ""
                Hardware24 = ""
                Hardware25 = ""
                Hardware26 = ""
                Hardware27 = ""
                Dim Turnbuckle As clsTurnbuckle
                ' The turnbuckle block has three layouts: Jaw-Eye with a thimble spelter, Jaw-Jaw
                ' with rope clips and a thimble, and Jaw-Jaw with any other EndTerm, which uses the
                ' closed sleeve. Any other AdjType leaves every slot blank.
                If GuySetHardware.Adj = "Turnbuckle" Then
                    ' The spelter object is read for every turnbuckle layout. Jaw-Eye uses its
                    ' open dimensions, and the closed-sleeve layout uses its Closed_ fields.
                    Turnbuckle = GuySetHardware.Turnbuckle
                    Dim Spelter As clsSpelter = GuySetHardware.Spelter
                    Dim RopeClips As clsRopeClips
                    Dim Thimble As clsThimble

                    ' In the Jaw-Eye layout, slots 1 to 11 hold the turnbuckle, 12 to 17 the
                    ' thimble spelter, and 18 and 19 the fit checks. Slot 3 stays blank, so the
                    ' list runs from Size straight to Weight.
                    If GuySetHardware.AdjType = "Jaw-Eye" Then
                        Hardware1 = "Classification:" & GuySetHardware.AdjType
                        Hardware2 = "Size: " & GuySetHardware.AdjSize
                        Hardware4 = "Weight: " & Unit_Wt.SendStrToForm(Turnbuckle.Weight, GuyUnits, True, False)
                        Hardware5 = "Work Load: " & Unit_Force_Big.SendStrToForm(Turnbuckle.Work_Load, GuyUnits, True, False)
                        Hardware6 = "Half Length: " & Unit_Len.SendStrToForm(Turnbuckle.Half_Len_JawEye, GuyUnits, True, False)
                        Hardware7 = "O.O. Pin Dim: " & Unit_Len.SendStrToForm(Turnbuckle.OO_Pin_Dia, GuyUnits, True, False)
                        Hardware8 = "Bolt Jaw Width: " & Unit_Len.SendStrToForm(Turnbuckle.B_Jaw_Width, GuyUnits, True, False)
                        Hardware9 = "G (Jaw Depth): " & Unit_Len.SendStrToForm(Turnbuckle.G_Jaw_Depth, GuyUnits, True, False)
                        Hardware10 = "S (Eye): " & Unit_Len.SendStrToForm(Turnbuckle.S_Eye_ID, GuyUnits, True, False)
                        Hardware11 = "U (Eye): " & Unit_Len.SendStrToForm(Turnbuckle.U_Eye_Round_Dia, GuyUnits, True, False)
                        Hardware12 = "Part No.: " & CStr(Spelter.PartNo_G416)
                        Hardware13 = "THIMBLE SPELTER"
                        Hardware14 = "Dia. Pin: " & Unit_Len.SendStrToForm(Spelter.D_Pin_Dia, GuyUnits, True, False)
                        Hardware15 = "C (Jaw Width): " & Unit_Len.SendStrToForm(Spelter.C_Jaw_Width, GuyUnits, True, False)
                        Hardware16 = "L (Jaw Depth): " & Unit_Len.SendStrToForm(Spelter.L_Jaw_Depth, GuyUnits, True, False)
                        Hardware17 = "Weight: " & Unit_Wt.SendStrToForm(Spelter.Weight, GuyUnits, True, False)

                        ' Fit check: the spelter pin diameter plus 0.0625 must not exceed the
                        ' turnbuckle eye's S value. A pin of 0.75 with an eye of 0.875 gives
                        ' 0.8125 ≤ 0.875, so OK prints; an eye of 0.8 prints the warning instead.
                        If Spelter.D_Pin_Dia + 0.0625 <= Turnbuckle.S_Eye_ID Then
                            Hardware18 = "OK"
                        Else
                            Hardware18 = "WARNING SPELTER DOES NOT FIT TURNBUCKLE"
                        End If

                        ' The second check runs the other way: the eye's U value plus 0.0625 must
                        ' not exceed the spelter's C jaw width. For example, U = 1.0 against a jaw
                        ' of 1.0 gives 1.0625 > 1.0, so the warning prints.
                        If Turnbuckle.U_Eye_Round_Dia + 0.0625 <= Spelter.C_Jaw_Width Then
                            Hardware19 = "OK"
                        Else
                            Hardware19 = "WARNING TURNBUCKLE DOES NOT FIT SPELTER"
                        End If


                    ElseIf GuySetHardware.AdjType = "Jaw-Jaw" Then
                        ' This layout lists the rope clips in slots 1 to 6, the thimble in 8 to 11
                        ' and the turnbuckle in 12 to 19, with NOT STOCKED lines at 7 and 20. No
                        ' fit check is printed for it.
                        If GuySetHardware.EndTerm = "Rope Clips" Then
                            RopeClips = GuySetHardware.RopeClips
                            Thimble = GuySetHardware.Thimble
                            Hardware1 = "ROPE CLIPS"
                            Hardware2 = "Num Of Rope Clips: " & Unit_Integer.SendStrToForm(RopeClips.Num_Clips, GuyUnits, False, False)
                            Hardware3 = "Tubing Dim: " & Unit_Len.SendStrToForm(RopeClips.Rope_Turnback, GuyUnits, True, False)
                            Hardware4 = "Tubing Per Clip: " & Unit_Len.SendStrToForm(RopeClips.Rope_Turnback / (RopeClips.Num_Clips - 1), GuyUnits, True, False)
                            Hardware5 = "Torque: " & Unit_Moment.SendStrToForm(RopeClips.Torque, GuyUnits, True, False)
                            Hardware6 = "Weight: " & Unit_Wt.SendStrToForm(RopeClips.Weight, GuyUnits, True, False)
                            Hardware7 = "NOT STOCKED"
                            Hardware8 = "I.D.: " & Unit_Len.SendStrToForm(Thimble.D_Inside_Dia, GuyUnits, True, False)
                            Hardware9 = "B: " & Unit_Len.SendStrToForm(Thimble.B_Inside_Length, GuyUnits, True, False)
                            Hardware10 = "Weight: " & Unit_Wt.SendStrToForm(Thimble.Weight, GuyUnits, True, False)
                            Hardware11 = "Model: " & Unit_String.SendStrToForm(Thimble.Model, GuyUnits, False, False)
                            Hardware12 = "Classification:" & GuySetHardware.AdjType
                            Hardware13 = "Size: " & GuySetHardware.AdjSize
                            Hardware14 = "Weight: " & Unit_Wt.SendStrToForm(Turnbuckle.Weight, GuyUnits, True, False)
                            Hardware15 = "Work Load: " & Unit_Force_Big.SendStrToForm(Turnbuckle.Work_Load, GuyUnits, True, False)
                            Hardware16 = "Half Length: " & Unit_Len.SendStrToForm(Turnbuckle.Half_Len_JawEye, GuyUnits, True, False)
                            Hardware17 = "O.O. Pin Dim: " & Unit_Len.SendStrToForm(Turnbuckle.OO_Pin_Dia, GuyUnits, True, False)
                            Hardware18 = "Bolt Jaw Width: " & Unit_Len.SendStrToForm(Turnbuckle.B_Jaw_Width, GuyUnits, True, False)
                            Hardware19 = "G (Jaw Depth): " & Unit_Len.SendStrToForm(Turnbuckle.G_Jaw_Depth, GuyUnits, True, False)
                            Hardware20 = "NOT STOCKED"
                        Else
                            ' Closed-sleeve layout: the turnbuckle takes slots 1 to 9, the sleeve
                            ' 11 to 15, and the fit checks 16 and 17. Slot 10 stays blank and is
                            ' skipped when printed, so no gap appears.
                            Hardware1 = "Classification:" & GuySetHardware.AdjType
                            Hardware2 = "Size: " & GuySetHardware.AdjSize
                            Hardware3 = "Weight: " & Unit_Wt.SendStrToForm(Turnbuckle.Weight, GuyUnits, True, False)
                            Hardware4 = "Work Load: " & Unit_Force_Big.SendStrToForm(Turnbuckle.Work_Load, GuyUnits, True, False)
                            Hardware5 = "Half Length: " & Unit_Len.SendStrToForm(Turnbuckle.Half_Len_JawEye, GuyUnits, True, False)
                            Hardware6 = "O.O. Pin Dim: " & Unit_Len.SendStrToForm(Turnbuckle.OO_Pin_Dia, GuyUnits, True, False)
                            Hardware7 = "Bolt Jaw Width: " & Unit_Len.SendStrToForm(Turnbuckle.B_Jaw_Width, GuyUnits, True, False)
                            Hardware8 = "G (Jaw Depth): " & Unit_Len.SendStrToForm(Turnbuckle.G_Jaw_Depth, GuyUnits, True, False)
                            Hardware9 = "NOT STOCKED"
                            Hardware11 = "Sleeve: " & CStr(Spelter.Closed_PartNo)
                            Hardware12 = "NOT STOCKED"
                            Hardware13 = "d: " & Unit_Len.SendStrToForm(Spelter.Closed_D_Hole_ID, GuyUnits, True, False)
                            Hardware14 = "k: " & Unit_Len.SendStrToForm(Spelter.Closed_K_Thk, GuyUnits, True, False)
                            Hardware15 = "Weight: " & Unit_Wt.SendStrToForm(Spelter.Closed_Weight, GuyUnits, True, False)

                            ' The sleeve thickness k plus 0.0625 must not exceed the turnbuckle
                            ' jaw width. For example, k = 0.5 with a jaw of 0.625 gives 0.5625 ≤
                            ' 0.625, so OK prints.
                            If Spelter.Closed_K_Thk + 0.0625 <= Turnbuckle.B_Jaw_Width Then
                                Hardware16 = "OK"
                            Else
                                Hardware16 = "WARNING SPELTER DOES NOT FIT TURNBUCKLE"
                            End If

                            ' This comparison uses >=: hole d plus 0.0625 must be at least the
                            ' turnbuckle's O.O. pin value. A hole of 1.0 with a pin of 1.05 gives
                            ' 1.0625 ≥ 1.05, so OK prints; a pin of 1.1 prints the warning.
                            If Spelter.Closed_D_Hole_ID + 0.0625 >= Turnbuckle.OO_Pin_Dia Then
                                Hardware17 = "OK"
                            Else
                                Hardware17 = "WARNING TURNBUCKLE DOES NOT FIT SPELTER"
                            End If

                        End If
                    End If



                ElseIf GuySetHardware.Adj = "Take Up" Then

                    'GuySetHardware inside here is the Ajustment Unit.
                    'As of this time the only adjustment is the Takeup TKUP.  This may change in the future.
                    Dim TakeUp As clsTakeUp = GuySetHardware.TakeUp
                    ' The Take Up layout fills slots 1 to 8. Any Adj value other than Turnbuckle
                    ' and Take Up leaves every slot blank, so the HARDWARE list is not drawn.
                    Hardware1 = "Classification:" & GuySetHardware.AdjType
                    Hardware2 = "Size" & GuySetHardware.AdjSize
                    ' The part number joins the take-up's PartNo and the adjuster size with a
                    ' hyphen, so a PartNo of 12 with size A prints as 12-A.
                    Dim PartNumber As String = "" & CStr(TakeUp.PartNo) & "-" & GuySetHardware.AdjSize
                    Hardware3 = "Part No.: " & PartNumber
                    Hardware4 = "Dia Pin: " & Unit_Len.SendStrToForm(TakeUp.D_Pin_Dia, GuyUnits, True, False)
                    Hardware5 = "Jaw Spacing: " & Unit_Len.SendStrToForm(TakeUp.H_Jaw_Spacing, GuyUnits, True, False)
                    Hardware6 = "Jaw Depth: " & Unit_Len.SendStrToForm(TakeUp.R_Jaw_Depth, GuyUnits, True, False)
                    Hardware7 = "Capacity: " & Unit_Force_Big.SendStrToForm(TakeUp.Capacity, GuyUnits, True, False)
                    Hardware8 = "Half Length: " & Unit_Len.SendStrToForm(TakeUp.Half_Len, GuyUnits, True, False)
                End If
                ' Draws the HARDWARE list half way across and 43% down, next to the adjuster
                ' image.
                GWNotesBottom(e, Hardware1, Hardware2, Hardware3, Hardware4, Hardware5, Hardware6, Hardware7, Hardware8, Hardware9, Hardware10, Hardware11, Hardware12, Hardware13, Hardware14, Hardware15, Hardware16, Hardware17, Hardware18, Hardware19, Hardware20, Hardware21, Hardware22, Hardware23, Hardware24, Hardware25, Hardware26, Hardware27)
                '****************************************************************

                '**********************************************************************
                'This following gets the Guy wire hardware information and puts it into a table format.
                '**********************************************************************
                Dim num_columns As Integer 'Variable to hold the number of columns of data
                ' Index 0 of these four arrays is never used: guy n is stored at index n, which
                ' matches the rows GWTableData reads from 1. The upper bound of 4 limits a set to
                ' four guys. Only 3 or 4 guys per set fill the first three arrays; any other count
                ' leaves them at 0.
                Dim item(4) As Single
                Dim Item_Pin_Pin(4) As Single
                Dim Shackle_Needed(4) As Single
                Dim Extra_Clips(4) As Single
                If GuySys.Symmetrical Then
                    If GuySys.GuysPerSet = 3 Then
                        item(1) = 1
                        item(2) = 2
                        item(3) = 3
                        ' A symmetrical system repeats guy 0's values for every guy in the set.
                        ' Each Len_PinToPin value is divided by 12 before it goes into the table.
                        Item_Pin_Pin(1) = GuySet.Len_PinToPin(0) / 12
                        Item_Pin_Pin(2) = GuySet.Len_PinToPin(0) / 12
                        Item_Pin_Pin(3) = GuySet.Len_PinToPin(0) / 12
                        ' Results of Len_Purchased fill Shackle_Needed, which the table prints
                        ' under the Pin-To-Pin heading.
                        Shackle_Needed(1) = GuySet.Len_Purchased(0, GuySys.Settings, "EN", Nothing)
                        Shackle_Needed(2) = GuySet.Len_Purchased(0, GuySys.Settings.Clone(), "EN", Nothing)
                        Shackle_Needed(3) = GuySet.Len_Purchased(0, GuySys.Settings.Clone(), "EN", Nothing)
                    ElseIf GuySys.GuysPerSet = 4 Then
                        item(1) = 1
                        item(2) = 2
                        item(3) = 3
                        item(4) = 4
                        Item_Pin_Pin(1) = GuySet.Len_PinToPin(0) / 12
                        Item_Pin_Pin(2) = GuySet.Len_PinToPin(0) / 12
                        Item_Pin_Pin(3) = GuySet.Len_PinToPin(0) / 12
                        Item_Pin_Pin(4) = GuySet.Len_PinToPin(0) / 12
                        Shackle_Needed(1) = GuySet.Len_Purchased(0, GuySys.Settings.Clone(), "EN", Nothing)
                        Shackle_Needed(2) = GuySet.Len_Purchased(0, GuySys.Settings.Clone(), "EN", Nothing)
                        Shackle_Needed(3) = GuySet.Len_Purchased(0, GuySys.Settings.Clone(), "EN", Nothing)
                        Shackle_Needed(4) = GuySet.Len_Purchased(0, GuySys.Settings.Clone(), "EN", Nothing)
                    End If
                ElseIf Not GuySys.Symmetrical Then
                    If GuySys.GuysPerSet = 3 Then
                        item(1) = 1
                        item(2) = 2
                        item(3) = 3
                        ' Without symmetry, each guy uses its own index: guy n reads entry n − 1
                        ' of Len_PinToPin and of Len_Purchased.
                        Item_Pin_Pin(1) = GuySet.Len_PinToPin(0) / 12
                        Item_Pin_Pin(2) = GuySet.Len_PinToPin(1) / 12
                        Item_Pin_Pin(3) = GuySet.Len_PinToPin(2) / 12
                        Shackle_Needed(1) = GuySet.Len_Purchased(0, GuySys.Settings.Clone(), "EN", Nothing)
                        Shackle_Needed(2) = GuySet.Len_Purchased(1, GuySys.Settings.Clone(), "EN", Nothing)
                        Shackle_Needed(3) = GuySet.Len_Purchased(2, GuySys.Settings.Clone(), "EN", Nothing)
                    ElseIf GuySys.GuysPerSet = 4 Then
                        item(1) = 1
                        item(2) = 2
                        item(3) = 3
                        item(4) = 4
                        Item_Pin_Pin(1) = GuySet.Len_PinToPin(0) / 12
                        Item_Pin_Pin(2) = GuySet.Len_PinToPin(1) / 12
                        Item_Pin_Pin(3) = GuySet.Len_PinToPin(2) / 12
                        Item_Pin_Pin(4) = GuySet.Len_PinToPin(3) / 12
                        Shackle_Needed(1) = GuySet.Len_Purchased(0, GuySys.Settings.Clone(), "EN", Nothing)
                        Shackle_Needed(2) = GuySet.Len_Purchased(1, GuySys.Settings.Clone(), "EN", Nothing)
                        Shackle_Needed(3) = GuySet.Len_Purchased(2, GuySys.Settings.Clone(), "EN", Nothing)
                        Shackle_Needed(4) = GuySet.Len_Purchased(3, GuySys.Settings.Clone(), "EN", Nothing)
                    End If
                End If
                Dim x As Integer
                ' Extra clips per guy are 0 for the three CABLE types listed, and
                ' Settings.Clips_Extra for any other Type_Guy. Entries 1 to GuysPerSet are
                ' written.
                For x = 0 To GuySys.GuysPerSet - 1 Step 1
                    Select Case GuySet.Type_Guy
                        Case "CABLE_3X7", "CABLE_4X19", "CABLE_6X19"
                            Extra_Clips(x + 1) = 0
                        Case Else
                            Extra_Clips(x + 1) = GuySys.Settings.Clips_Extra
                    End Select
                Next
                ' Must run before the GWTableData calls. GWTable finds the last column by the
                ' first empty title, so a fourth column left from a rope-clip page would otherwise
                ' stay on a three-column page.
                ClearTable() 'Clears out any old data.
                ' Used as the row count in GWTableData and GWTable, giving one table row per guy.
                num_columns = GuySys.GuysPerSet
                '*********************
                'Printing of values starts here.
                '*********************
                'FINISHED PRINTING OF HARDWARE DATA
                '*********************************************************************
                'Start of printing the Table.
                '**********************************************************************
                Dim Unit_Name As String
                Dim wToF As Double
                ' Any GuyUnits other than "ENGLISH" takes the metric label and the 0.3048 factor. The
                ' factor is passed with every length column, and the GUY NO column gets 1.
                If GuyUnits = "ENGLISH" Then
                    Unit_Name = "(inch)"
                    wToF = 1
                Else
                    Unit_Name = "(mm)"
                    wToF = 0.3048
                End If
                ' The GUY NO column uses digits 1, decimals 0, factor 1 and format F0, so guys
                ' print as 1, 2, 3 in either unit system.
                GWTableData(1, num_columns, "GUY NO", "", 1, 0, item, 1) 'getting the title of the columns.
                ' Column 2 prints Item_Pin_Pin scaled by wToF with three decimals. In metric, a
                ' stored value of 100 prints as 30.480.
                GWTableData(2, num_columns, "Shackles-Containers", Unit_Name, 3, 3, Item_Pin_Pin, wToF) 'Total Shackles Length
                ' With Rope Clips as EndTerm the table has four columns and Pin-To-Pin moves to
                ' column 4. Otherwise there are three columns and Pin-To-Pin is column 3.
                If GuySet.Hardware.EndTerm = "Rope Clips" Then
                    GWTableData(3, num_columns, "Extra Clips", Unit_Name, 3, 3, Extra_Clips, wToF) 'getting Extra Clips
                    GWTableData(4, num_columns, "Pin-To-Pin", Unit_Name, 3, 3, Shackle_Needed, wToF) 'Printing Pin-To-Pin in column 4
                Else
                    GWTableData(3, num_columns, "Pin-To-Pin", Unit_Name, 3, 3, Shackle_Needed, wToF) 'Printing Pin-To-Pin in column 3
                End If

                ' GWTable reads the column arrays just filled, and reads the set's GuyTerm and
                ' EndTerm to choose its closing lines.
                GWTable(e, num_columns, GuySet)

                '*********************************************
                'This last section of the program checks if there is another page of data
                'to print.  The last line of the program is the one that initiates printing another page.
                GWNumber = GWNumber + 1

                ' Called on every page, so the page count can change if the system changes during
                ' a job.
                NumGuyWires = GuySys.NumGuys()
                GuySetNo = GuySetNo + 1

                ' Both counters grow by one per page, so page k shows set k − 1. On the page where
                ' the counter reaches NumGuys(), HasMorePages stays False, which ends the job, and
                ' both counters reset to 0.
                If GWNumber < NumGuyWires Then
                    e.HasMorePages = True
                Else
                    GWNumber = 0
                    GuySetNo = 0

                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Draws the NOTES heading, then each non-empty note one line lower than the last. It
        ''' starts half way across and 7% down.
        ''' </summary>
        Sub GWNotesUpper(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef Note1 As String, _
                                                            ByRef Note2 As String, _
                                                            ByRef Note3 As String, _
                                                            ByRef Note4 As String, _
                                                            ByRef Note5 As String, _
                                                            ByRef Note6 As String, _
                                                            ByRef Note7 As String, _
                                                            ByRef Note8 As String, _
                                                            ByRef Note9 As String, _
                                                            ByRef Note10 As String, _
                                                            ByRef Note11 As String, _
                                                            ByRef Note12 As String, _
                                                            ByRef Note13 As String, _
                                                            ByRef Note14 As String, _
                                                            ByRef Note15 As String, _
                                                            ByRef Note16 As String, _
                                                            ByRef Note17 As String, _
                                                            ByRef Note18 As String, _
                                                            ByRef Note19 As String, _
                                                            ByRef Note20 As String, _
                                                            ByRef Note21 As String)
            Try
                Dim Percent_Page As Single = 0.5 'percent of available page page. INCH
                Dim Percent_Page2 As Single = 0.07 'percent of available page page. INCH
                Dim pLeft As Single = e.PageBounds.Left + e.PageBounds.Width * Percent_Page
                Dim pTop As Single = e.PageBounds.Top + e.PageBounds.Height * Percent_Page2
                Dim HeightVariable As Single

                ' Line step: 0.007272727... of the page height, then doubled. A page 1100 tall
                ' gives 8, then 16 units between lines.
                HeightVariable = 0.007272727272727273 * Math.Abs(e.PageBounds.Height) 'assumes an 11 font size
                HeightVariable = HeightVariable + HeightVariable
                ' This condition is true for any Note1, so the NOTES heading is always drawn, even
                ' when every note is empty.
                If Len(Note1) <> 0 Or Len(Note1) = 0 Then
                    e.Graphics.DrawString("NOTES: ", New Font("Times New Roman", 6, FontStyle.Bold), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                ' An empty note is skipped and pTop does not move, so the filled notes stay packed
                ' without gaps in the order of their numbers.
                If Len(Note1) <> 0 Then
                    e.Graphics.DrawString(Note1, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If

                If Len(Note2) <> 0 Then
                    e.Graphics.DrawString(Note2, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If

                If Len(Note3) <> 0 Then
                    e.Graphics.DrawString(Note3, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If

                If Len(Note4) <> 0 Then
                    e.Graphics.DrawString(Note4, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note5) <> 0 Then
                    e.Graphics.DrawString(Note5, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If

                If Len(Note6) <> 0 Then
                    e.Graphics.DrawString(Note6, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If

                If Len(Note7) <> 0 Then
                    e.Graphics.DrawString(Note7, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If

                If Len(Note8) <> 0 Then
                    e.Graphics.DrawString(Note8, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If

                If Len(Note9) <> 0 Then
                    e.Graphics.DrawString(Note9, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note10) <> 0 Then
                    e.Graphics.DrawString(Note10, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note11) <> 0 Then
                    e.Graphics.DrawString(Note11, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note12) <> 0 Then
                    e.Graphics.DrawString(Note12, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note13) <> 0 Then
                    e.Graphics.DrawString(Note13, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note14) <> 0 Then
                    e.Graphics.DrawString(Note14, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note15) <> 0 Then
                    e.Graphics.DrawString(Note15, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note16) <> 0 Then
                    e.Graphics.DrawString(Note16, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note17) <> 0 Then
                    e.Graphics.DrawString(Note17, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note18) <> 0 Then
                    e.Graphics.DrawString(Note18, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note19) <> 0 Then
                    e.Graphics.DrawString(Note19, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note20) <> 0 Then
                    e.Graphics.DrawString(Note20, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note21) <> 0 Then
                    e.Graphics.DrawString(Note21, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Same drawing as GWNotesUpper, but with 27 slots and a HARDWARE heading. It starts 43%
        ''' down, level with the adjuster image.
        ''' </summary>
        Sub GWNotesBottom(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef Note1 As String, _
                                                            ByRef Note2 As String, _
                                                            ByRef Note3 As String, _
                                                            ByRef Note4 As String, _
                                                            ByRef Note5 As String, _
                                                            ByRef Note6 As String, _
                                                            ByRef Note7 As String, _
                                                            ByRef Note8 As String, _
                                                            ByRef Note9 As String, _
                                                            ByRef Note10 As String, _
                                                            ByRef Note11 As String, _
                                                            ByRef Note12 As String, _
                                                            ByRef Note13 As String, _
                                                            ByRef Note14 As String, _
                                                            ByRef Note15 As String, _
                                                            ByRef Note16 As String, _
                                                            ByRef Note17 As String, _
                                                            ByRef Note18 As String, _
                                                            ByRef Note19 As String, _
                                                            ByRef Note20 As String, _
                                                            ByRef Note21 As String, _
                                                            ByRef Note22 As String, _
                                                            ByRef Note23 As String, _
                                                            ByRef Note24 As String, _
                                                            ByRef Note25 As String, _
                                                            ByRef Note26 As String, _
                                                            ByRef Note27 As String)
            Dim Percent_Page As Single = 0.5 'percent of available page page. INCH
            Dim Percent_Page2 As Single = 0.43 'percent of available page page. INCH
            Try


                Dim pLeft As Single = e.PageBounds.Left + e.PageBounds.Width * Percent_Page
                Dim pTop As Single = e.PageBounds.Top + e.PageBounds.Height * Percent_Page2
                Dim HeightVariable As Single

                ' Same step as GWNotesUpper, so both lists share their line spacing; 16 units per
                ' line on a page 1100 tall.
                HeightVariable = 0.007272727272727273 * Math.Abs(e.PageBounds.Height) 'assumes an 11 font size
                HeightVariable = HeightVariable + HeightVariable

                ' The HARDWARE heading appears only when Note1 has text. A set whose Adj is
                ' neither Turnbuckle nor Take Up therefore prints no heading and no lines here.
                If Len(Note1) <> 0 Then
                    e.Graphics.DrawString("HARDWARE: ", New Font("Times New Roman", 6, FontStyle.Bold), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note1) <> 0 Then
                    e.Graphics.DrawString(Note1, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If

                If Len(Note2) <> 0 Then
                    e.Graphics.DrawString(Note2, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If

                If Len(Note3) <> 0 Then
                    e.Graphics.DrawString(Note3, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If

                If Len(Note4) <> 0 Then
                    e.Graphics.DrawString(Note4, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note5) <> 0 Then
                    e.Graphics.DrawString(Note5, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If

                If Len(Note6) <> 0 Then
                    e.Graphics.DrawString(Note6, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If

                If Len(Note7) <> 0 Then
                    e.Graphics.DrawString(Note7, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If

                If Len(Note8) <> 0 Then
                    e.Graphics.DrawString(Note8, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If

                If Len(Note9) <> 0 Then
                    e.Graphics.DrawString(Note9, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note10) <> 0 Then
                    e.Graphics.DrawString(Note10, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note11) <> 0 Then
                    e.Graphics.DrawString(Note11, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note12) <> 0 Then
                    e.Graphics.DrawString(Note12, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note13) <> 0 Then
                    e.Graphics.DrawString(Note13, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note14) <> 0 Then
                    e.Graphics.DrawString(Note14, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note15) <> 0 Then
                    e.Graphics.DrawString(Note15, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note16) <> 0 Then
                    e.Graphics.DrawString(Note16, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note17) <> 0 Then
                    e.Graphics.DrawString(Note17, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note18) <> 0 Then
                    e.Graphics.DrawString(Note18, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note19) <> 0 Then
                    e.Graphics.DrawString(Note19, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note20) <> 0 Then
                    e.Graphics.DrawString(Note20, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note21) <> 0 Then
                    e.Graphics.DrawString(Note21, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note22) <> 0 Then
                    e.Graphics.DrawString(Note22, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note23) <> 0 Then
                    e.Graphics.DrawString(Note23, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note24) <> 0 Then
                    e.Graphics.DrawString(Note24, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note25) <> 0 Then
                    e.Graphics.DrawString(Note25, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note26) <> 0 Then
                    e.Graphics.DrawString(Note26, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
                If Len(Note27) <> 0 Then
                    e.Graphics.DrawString(Note27, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Draws a blue rectangle whose top-left corner is inset by 2.5% of the page width and of
        ''' the page height. On an 850 by 1100 page, that corner is at 21.25, 27.5.
        ''' </summary>
        Sub GWDrawBorder(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
            Try
                '************************************************************************************
                'Draws the border around the report.
                '***********************************************************************************
                Dim Percent_Page As Single = 0.95 'Percent of the height of the page. INCH
                ' Half of the 5% not covered by Percent_Page goes on each side, which gives the
                ' 2.5% inset.
                Dim pLeft As Single = e.PageBounds.Left + (e.PageBounds.Width * (1 - Percent_Page)) / 2
                Dim pTop As Single = e.PageBounds.Top + (e.PageBounds.Height * (1 - Percent_Page)) / 2
                Dim pRight As Single = e.MarginBounds.Left + e.MarginBounds.Width + pLeft
                Dim pBottom As Single = e.MarginBounds.Top + e.MarginBounds.Height
                Dim r1 As New System.Drawing.Rectangle(pLeft, pTop, pRight, pBottom)
                e.Graphics.DrawRectangle(Pens.Blue, r1)   'this draws the border around the report.
                '***********************************************************************************
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Builds the table as three heading strings and one string per row, padding with spaces to
        ''' fixed character widths. It draws them in the lower part of the page, followed by closing
        ''' notes. The column arrays must already be filled by ClearTable and GWTableData; NumRows
        ''' gives the number of data rows to print.
        ''' </summary>
        Sub GWTable(ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByRef NumRows As Short, GuySet As clsGuySet)

            Dim Col_Width(15) As Short 'used in computing Column width
            Dim NumCol As Short 'Variable to hold the number of columns of data
            Dim ColSpacing As Short 'Variable to hold Column Spacing between columns
            Dim TitleLen As Short 'Variable to hold length of title
            Dim TitleLenStp As Short 'Variable to hold sum of column lengths
            Dim ColLenMetric As Short
            Dim DataLen As Short 'Variable to hold the Length of Data
            Dim TString As String 'String used in constructing Columns and Rows
            Dim TString1 As String 'String used in constructing Columns and Rows
            Dim TString2 As String 'String used in constructing Columns and Rows
            Dim TString3 As String 'String used in constructing Columns and Rows
            Dim TString4 As String 'String used in constructing Columns and Rows
            Dim MetricTitle As String 'Metric title of the current column
            Dim TVar1 As Short 'Dummy Variables used in spacing from Column to column.
            Dim TVar2 As Short 'same as TVar1


            Dim x As Short
            Dim pLeft As Single 'String to hold dimensions for page layout
            Dim pTop As Single 'String to hold dimensions for page layout
            Dim HeightVariable As Single

            Try
                ' The column count is the index just before the first empty title. A cleared entry
                ' has length 0, so after ClearTable and three GWTableData calls this gives 3.
                For x = 1 To 15 Step 1
                    If Len(Column_Titles(x)) = 0 Then
                        NumCol = x - 1
                        Exit For
                    End If
                Next x
                TitleLenStp = 0
                'The following gets the longest column and determines how far part the columns should be.
                For x = 1 To NumCol Step 1 'Cycles through every column
                    TitleLen = Len(Column_Titles(x)) 'Counts the length of the Column title for the first page, Column x
                    ColLenMetric = Len(Column_Titles_Metric(x))   'This counts the length of the Column title for the second page, Column x
                    DataLen = Column_Digits(x) + Column_Decimals(x) + 1 'Counts the length of the Data, Column x
                    If TitleLen >= ColLenMetric And TitleLen >= DataLen Then
                        Col_Width(x) = TitleLen 'Sets column length to equal the title.
                    ElseIf ColLenMetric >= TitleLen And ColLenMetric >= DataLen Then
                        Col_Width(x) = ColLenMetric 'if Metric title are longer than English then make the metric title the Column length
                    Else
                        Col_Width(x) = DataLen 'Sets the column width equal to the data is larger then the column title.
                    End If
                    TitleLenStp = TitleLenStp + Col_Width(x) 'Adds the lengths of all the columns.
                Next x
                'Determines the Column Spacing.  Note the overall length of the page is 72 characters.
                ColSpacing = (72 - TitleLenStp) / (NumCol + 1) 'Takes all the columns and places the data evenly spaced.
                ' Example: widths 6, 19 and 10 sum to 35, so the spacing is (72 − 35) / 4 = 9.25,
                ' stored as 9 in the Short. Columns wider than 72 in total make the result
                ' negative. It is clamped to 0 because Space with a negative count throws.
                If ColSpacing < 0 Then ColSpacing = 0
                ' All three heading strings start with one spacing of blanks. The data rows start
                ' the same way, so headings and cells begin at the same character position.
                TString2 = Space(ColSpacing) 'Inserts a blank column just to the left of the first column
                TString1 = Space(ColSpacing) 'Inserts a blank column just to the left of the first column
                TString3 = Space(ColSpacing) 'Inserts a blank column just to the left of the first column
                'Constructs the column headings celumn by column.
                For x = 1 To NumCol Step 1
                    ' Centres the title by half of the spare width. The Short assignment rounds,
                    ' so a width of 19 with a 6-character title gives 6.5, stored as 6.
                    TVar1 = (Col_Width(x) - Len(Column_Titles(x))) / 2   'Computes where the starting point of the column lettering in order to center data
                    TString = Space(TVar1) + Column_Titles(x)    'Adds the column lettering to the column
                    ' Pads each title to the column width plus one spacing, so every column in the
                    ' row takes width + spacing characters.
                    TString2 = TString2 + TString + Space(Col_Width(x) - Len(TString) + ColSpacing) 'Adds the column and inserts proper spacing between columns
                    ' A second-row title that begins with SPACE is printed blank. Len of Nothing
                    ' is 0, so the centring below still works.
                    If Left(Column_Titles_Metric(x), 5) = "SPACE" Then
                        MetricTitle = Nothing
                    Else
                        MetricTitle = Column_Titles_Metric(x)
                    End If
                    TVar1 = (Col_Width(x) - Len(MetricTitle)) / 2
                    TString = Space(TVar1) + MetricTitle    'Adds the column lettering to the column
                    TString1 = TString1 + TString + Space(Col_Width(x) - Len(TString) + ColSpacing) 'Adds the column and inserts proper spacing between columns
                    ' The third heading line is a run of dashes as wide as each column, separated
                    ' by the same spacing.
                    For TVar2 = 1 To Col_Width(x) Step 1
                        TString3 = TString3 + "-"
                    Next TVar2
                    TString3 = TString3 + Space(ColSpacing)
                Next x
                '*********************************
                'Sets the location for the Column Headings.
                Dim percLeft As Single = 0.18     'LEFT position for data table.
                ' Table placement: a bold caption 18% across and 75% down, then the headings 5%
                ' across and 77% down.
                Dim percTop As Single = 0.75      'TOP position for data table.
                pLeft = e.PageBounds.Left + e.PageBounds.Width * percLeft
                pTop = e.PageBounds.Top + e.PageBounds.Height * percTop
                '*********************************
                e.Graphics.DrawString("Minimum distance between referring to", New Font("Times New Roman", 6, FontStyle.Bold), Brushes.Black, pLeft, pTop) 'printing the top section of the table
                percLeft = 0.05                      'LEFT position for data table.
                percTop = 0.77                       'TOP position for data table.
                pLeft = e.PageBounds.Left + e.PageBounds.Width * percLeft
                pTop = e.PageBounds.Top + e.PageBounds.Height * percTop
                '*********************************
                HeightVariable = 0.007272727272727273 * Math.Abs(e.PageBounds.Height) 'assumes an 11 font size
                HeightVariable = HeightVariable + HeightVariable
                ' The headings print in three lines: titles, second-row titles, then dashes, one
                ' line step apart.
                e.Graphics.DrawString(TString2, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                pLeft = pLeft
                pTop = pTop + HeightVariable
                e.Graphics.DrawString(TString1, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                pLeft = pLeft
                pTop = pTop + HeightVariable
                e.Graphics.DrawString(TString3, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                pLeft = pLeft
                pTop = pTop + HeightVariable
                'Constructs the Table row by row.
                For x = 1 To NumRows Step 1
                    TString2 = Space(ColSpacing)
                    For TVar2 = 1 To NumCol Step 1
                        TString = Table_Data(TVar2, x)
                        ' On a column 19 wide, the text 30.480 (6 characters) gets 13 spaces
                        ' before it.
                        TVar1 = Col_Width(TVar2) - Len(TString) 'Computes where the starting point of the column lettering in order to center data
                        ' Text longer than its column gets no padding; the value is clamped
                        ' because Space cannot take a negative count. The extra characters push
                        ' later columns in that row to the right.
                        If TVar1 < 0 Then TVar1 = 0
                        TString4 = Nothing
                        TString2 = TString2 + Space(TVar1) + TString + TString4 + Space(ColSpacing) 'Adds column data to the row
                    Next TVar2
                    e.Graphics.DrawString(TString2, New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = pLeft
                    pTop = pTop + HeightVariable
                Next x
                ' The extra step leaves a blank line between the last row and the notes.
                pLeft = e.PageBounds.Left + e.PageBounds.Width * percLeft
                pTop = pTop + HeightVariable
                ' The two general lines below print on every page, before any termination-specific
                ' lines.
                e.Graphics.DrawString("For Guy Wire, Pin to Pin is pin to pin on each guy wire.", New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)

                pLeft = e.PageBounds.Left + e.PageBounds.Width * percLeft
                pTop = pTop + HeightVariable
                e.Graphics.DrawString("For Strut, Pin Pin is the sum of the pin to pin of the 3 Shackles.", New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                pLeft = e.PageBounds.Left + e.PageBounds.Width * percLeft
                pTop = pTop + HeightVariable
                ' These notes check GuyTerm first. EndTerm is checked only when GuyTerm is not
                ' Rope Clips, and a set matching neither gets only the two general lines.
                If GuySet.Hardware.GuyTerm = "Rope Clips" Then
                    e.Graphics.DrawString("Ropeclips one end uses a Thimble, for the other end one termination uses a thimble and a turnbuckle.", New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = e.PageBounds.Left + e.PageBounds.Width * percLeft
                    pTop = pTop + HeightVariable
                    e.Graphics.DrawString("The other termination uses a Thimble and a Turnbuckle in the shackles.", New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                ElseIf GuySet.Hardware.EndTerm = "Rope Clips" Then
                    e.Graphics.DrawString("Rope clips one end uses a Thimble, for the other termination the Thimble is attached to the point on the tower.", New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                    pLeft = e.PageBounds.Left + e.PageBounds.Width * percLeft
                    pTop = pTop + HeightVariable
                    e.Graphics.DrawString("The other termination the two Thimbles are connected to the Turnbuckle.", New Font("Times New Roman", 6, FontStyle.Regular), Brushes.Black, pLeft, pTop)
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Fills column Col of the table: its title, its metric title, the digits and decimals
        ''' GWTable sizes it by, and rows 1 to NumRows from Data times Factor, with Decimals places.
        ''' </summary>
        Sub GWTableData(ByVal Col As Integer, ByVal NumRows As Integer, ByVal Title As String, ByVal MetricTitle As String,
                        ByVal Digits As Single, ByVal Decimals As Single, ByVal Data() As Single, ByVal Factor As Double)
            Column_Titles(Col) = Title
            Column_Titles_Metric(Col) = MetricTitle
            Column_Digits(Col) = Digits
            Column_Decimals(Col) = Decimals
            For Row As Integer = 1 To NumRows
                ' Uses format F with Decimals places; 12.5 × 0.3048 with 3 decimals prints 3.810.
                ' ToString uses the current culture, so the decimal mark follows the machine's
                ' settings. Data needs at least NumRows + 1 entries because index 0 is skipped.
                Table_Data(Col, Row) = (Data(Row) * Factor).ToString("F" & CInt(Decimals))
            Next
        End Sub
        ''' <summary>
        ''' Empties all column arrays so the next page's GWTableData calls start from nothing.
        ''' Cleared titles have length 0, which GWTable uses to find the last column.
        ''' </summary>
        Sub ClearTable()
            Try
                'Clears the table of values.
                Array.Clear(Table_Data, 0, Table_Data.Length) 'this clears out data from the Table
                Array.Clear(Column_Titles, 0, Column_Titles.Length) 'this clears out all previous data from the Table.
                Array.Clear(Column_Titles_Metric, 0, Column_Titles_Metric.Length) 'this clears out all previous data from the Table.
                Array.Clear(Column_Digits, 0, Column_Digits.Length) 'this clears out a predominate number of data points: 4 = .0001
                Array.Clear(Column_Decimals, 0, Column_Decimals.Length) 'Front or Rear leg.
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Sizes the shared arrays once per instance, with column indexes up to 15 and table rows
        ''' up to 5000. ClearTable, GWTableData and GWTable all assume these arrays already exist.
        ''' </summary>
        Public Sub New()
            ReDim Column_Titles(15)
            ReDim Column_Titles_Metric(15)
            ReDim Table_Data(15, 5000)
            ReDim Column_Digits(15)
            ReDim Column_Decimals(15)
            ReDim GW_Notes(15)
        End Sub

    End Class


End Module
End Namespace
