' Handles the main form's viewport mouse input, its scroll bars, its start-up sequence and its
' toolbar buttons. A mouse-down over an entity stores its index in ElevationIndex and its start
' point in OriginPoint. Later drags, double-clicks and the context menu act on that same stored
' index, so the mouse-down must come first. Each scroll bar writes a scaled value into
' GlobalState, marks which drawing parts need redrawing through DwgFlags, and then calls
' UpdateMainMenu. Most event handlers show errors in a message box, while the helpers they call
' rethrow to their caller.
Imports System.IO
Imports devDept.Eyeshot
Imports devDept.Geometry
Imports devDept.Graphics
Imports devDept.Eyeshot.Entities
Imports MecaLibrary.Module_Eyeshot
Imports MecaLibrary.MecaLibrary
Imports IxmeTo
Imports System.ComponentModel
Imports Riser
Imports AppState
Imports ViewSettings

Namespace BribeLor
Partial Public Class Mainmenu
    Inherits System.Windows.Forms.Form

#Region "Forms Events"


#End Region

#Region "Funtions"
    ''' <summary>
    ''' The scroll value is divided by 10, so a bar position of 25 gives 2.5; only the Thickness
    ''' flag is raised, so only that part is marked for redraw.
    ''' </summary>
    Private Sub OnThicknessScroll(ByVal e As Object, ByVal o As System.Windows.Forms.ScrollEventArgs) Handles hsThk.Scroll
        Try
            GlobalState.TopPosition = hsThk.Value / 10
            DwgFlags.AllFalse()
            DwgFlags.Thickness = True
            UpdateMainMenu()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' This handler and OnViewportDragEntity both handle MainViewport.MouseMove, so each move runs
    ''' both of them.
    ''' </summary>
    Private Sub OnViewportMouseMove(e As Object, o As System.Windows.Forms.MouseEventArgs) Handles MainViewport.MouseMove
        Try
            ' The camera is rotated by hand only while no viewport action mode is active and
            ' IsBusy is set; the viewport is invalidated on every move in that mode, even when it
            ' does not rotate.
            If MainViewport.ActionMode = actionType.None Then
                If IsBusy Then
                    MainViewport.RotateCamera(o.Location)
                End If
                MainViewport.Invalidate()
            End If
            ' While IsBusy is set, each mouse move clears the rotate-face toolbar button.
            If IsBusy Then
                tbRotateFace.Checked = False
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the current background colours into the riser's BackGroundColor object, and the dialog
    ''' edits that object in place. Only on OK are the top, bottom and intermediate colours copied
    ''' back into the form's fields; the intermediate position is not copied back. The new colours
    ''' are then applied to the viewport, every drawing flag is raised and the view settings are
    ''' saved. Errors are rethrown to the caller.
    ''' </summary>
    Private Sub ChangeBackgroundColor()
        Try
            Dim BackFrm As New IxmeTo.frmBackground
            CurrentRiser.BackGroundColor.ColorBackgroundTop = ColorBackgroundTop
            CurrentRiser.BackGroundColor.ColorBackgroundBot = ColorBackgroundBot
            CurrentRiser.BackGroundColor.ColorBackgroundInt = ColorBackgroundInt
            CurrentRiser.BackGroundColor.ColorBackgroundIntPos = ColorBackgroundIntPos
            BackFrm.LaunchForm(CurrentRiser.BackGroundColor)
            If BackFrm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                ColorBackgroundTop = CurrentRiser.BackGroundColor.ColorBackgroundTop
                ColorBackgroundBot = CurrentRiser.BackGroundColor.ColorBackgroundBot
                ColorBackgroundInt = CurrentRiser.BackGroundColor.ColorBackgroundInt
                Routines.SetBackgroundColor(MainViewport)
                DwgFlags.AllTrue()
                ' The form width is stored in MaxIndex and the form height in MinIndex before the
                ' view settings are saved.
                GlobalState.MaxIndex = Me.Size.Width
                GlobalState.MinIndex = Me.Size.Height
                ViewSettings2.SaveViewSettings()
                MainViewport.Invalidate()
                MainViewport.Refresh()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Records which entity a left or right press lands on; ElevationIndex keeps that value for the
    ''' drag, double-click and context-menu handlers that follow.
    ''' </summary>
    Private Sub OnViewportMouseDown(e As Object, o As MouseEventArgs) Handles MainViewport.MouseDown
        Try
            ' Points the move helper at this form's viewport before MoveFrom or MoveTo use it.
            Risers.chg_MainViewport.VP = Me.MainViewport
            If o.Button = Windows.Forms.MouseButtons.Left Or o.Button = Windows.Forms.MouseButtons.Right Then
                If MainViewport.ActionMode = actionType.None Then
                    ' When nothing is under the cursor the index is negative, and the later
                    ' handlers skip their work because it is -1.
                    ElevationIndex = MainViewport.GetEntityUnderMouseCursor(o.Location, True)
                    Dim Labels() As Integer = MainViewport.GetAllLabelsUnderMouseCursor(o.Location, True)
                    If ElevationIndex >= 0 Then
                        With MainViewport.Entities
                            With .Item(ElevationIndex)
                                For i As Integer = 0 To MainViewport.Layers.Count - 1
                                    ' Only entities on layers 3 to 6 are movable. The test does
                                    ' not depend on i, so it gives the same answer on every pass,
                                    ' and Exit For stops after the first match. The viewport needs
                                    ' at least seven layers, or indexing them throws and the catch
                                    ' shows the error.
                                    If .LayerName = MainViewport.Layers(3).Name.ToString Or .LayerName = MainViewport.Layers(4).Name.ToString Or .LayerName = MainViewport.Layers(5).Name.ToString Or .LayerName = MainViewport.Layers(6).Name.ToString Then
                                        ' MoveFrom returns the grab point, which MoveTo later uses
                                        ' as the start of the drag.
                                        Me.OriginPoint = Risers.chg_MainViewport.MoveFrom(ElevationIndex, o)
                                        Exit For
                                    End If
                                Next
                            End With
                        End With
                    End If
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Left-button drags move the entity picked on mouse-down, and only while no action mode is
    ''' running. Drags that start over the viewport toolbar are ignored.
    ''' </summary>
    Private Sub OnViewportDragEntity(e As Object, o As System.Windows.Forms.MouseEventArgs) Handles MainViewport.MouseMove
        If o.Button <> Windows.Forms.MouseButtons.Left Or MainViewport.ActionMode <> actionType.None Then Exit Sub
        If MainViewport.ToolBar.Contains(o.Location) Then Exit Sub
        Try
            ' An empty entity list is checked first, so Item(ElevationIndex) is never read from an
            ' empty collection.
            If MainViewport.Entities.Count = 0 Then Exit Sub
            If ElevationIndex <> -1 AndAlso o.Button = Windows.Forms.MouseButtons.Left Then
                With MainViewport.Entities.Item(ElevationIndex)
                    Dim pt_new As New Point3D
                    With MainViewport.Entities.Item(ElevationIndex)
                        For i As Integer = 0 To MainViewport.Layers.Count - 1
                            If .LayerName = MainViewport.Layers(3).Name.ToString Or .LayerName = MainViewport.Layers(4).Name.ToString Or .LayerName = MainViewport.Layers(5).Name.ToString Or .LayerName = MainViewport.Layers(6).Name.ToString Then
                                ' OriginPoint is Nothing until a mouse-down has hit a movable
                                ' entity, so no move happens before then. pt_new is always created
                                ' just above, so it is never Nothing here.
                                If OriginPoint IsNot Nothing And pt_new IsNot Nothing Then
                                    Risers.chg_MainViewport.MoveTo(ElevationIndex, o, OriginPoint, pt_new)
                                End If

                                ' Regen rebuilds the entity graphics after the move, and
                                ' Invalidate then repaints the viewport.
                                MainViewport.Entities.Regen()
                                MainViewport.Invalidate()
                                Exit For
                            End If
                        Next
                    End With

                End With
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Despite its name this handles double-clicks: a left double-click on a previously picked
    ''' entity opens the text change for it.
    ''' </summary>
    Private Sub OnViewportClick(e As Object, o As System.Windows.Forms.MouseEventArgs) Handles MainViewport.MouseDoubleClick
        Try

            If ElevationIndex <> -1 AndAlso o.Button = Windows.Forms.MouseButtons.Left Then
                Viewport_ChangeText()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Public entry point for changing the text of the entity picked by the last mouse-down; it
    ''' does nothing when no entity was picked, and errors go to the caller.
    ''' </summary>
    Public Sub Viewport_ChangeText()
        Try
            If ElevationIndex = -1 Then Exit Sub
            Risers.chg_MainViewport.Change_Text(ElevationIndex)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the entity picked by the last mouse-down through the move helper; it does nothing
    ''' when ElevationIndex is -1, and errors go to the caller.
    ''' </summary>
    Public Sub Viewport_Delete()
        Try
            If ElevationIndex = -1 Then Exit Sub
            Risers.chg_MainViewport.Delete(ElevationIndex)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Ends a box selection by putting the viewport back in its idle mode and repainting it.
    ''' </summary>
    Private Sub OnViewportMouseUp(e As Object, o As MouseEventArgs)
        Try
            If MainViewport.ActionMode = actionType.SelectByBox Then
                MainViewport.ActionMode = actionType.None
                MainViewport.Invalidate()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Material bar: value divided by 10 goes to GlobalState.Zoom, and only the Material flag is
    ''' raised.
    ''' </summary>
    Private Sub OnMaterialScroll(ByVal e As Object, ByVal o As System.Windows.Forms.ScrollEventArgs) Handles hsMatl.Scroll
        Try
            GlobalState.Zoom = hsMatl.Value / 10
            DwgFlags.AllFalse()
            DwgFlags.Material = True
            UpdateMainMenu()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Dimension bar: value divided by 10 goes to GlobalState.Rotation, and only the Dimension flag
    ''' is raised.
    ''' </summary>
    Private Sub OnDimensionScroll(ByVal e As Object, ByVal o As System.Windows.Forms.ScrollEventArgs) Handles hsDia.Scroll
        Try
            GlobalState.Rotation = hsDia.Value / 10
            DwgFlags.AllFalse()
            DwgFlags.Dimension = True
            UpdateMainMenu()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Val turns the integer position into a Double, so a position of 12 gives 1.2. Because this
    ''' value affects all text, the dimension, material and thickness flags are all raised.
    ''' </summary>
    Private Sub OnFontScroll(ByVal e As Object, ByVal o As System.Windows.Forms.ScrollEventArgs) Handles hsFont.Scroll
        Try
            GlobalState.DefaultScale = Val(hsFont.Value) / 10
            DwgFlags.AllFalse()
            DwgFlags.Dimension = True
            DwgFlags.Material = True
            DwgFlags.Thickness = True
            UpdateMainMenu()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The assignment is outside the Try block, so an error there is not caught by this handler.
    ''' </summary>
    Private Sub OnArrowScroll(e As Object, o As ScrollEventArgs) Handles hsArrow.Scroll
        GlobalState.MinRange = Val(hsArrow.Value) / 10
        Try
            DwgFlags.AllFalse()
            DwgFlags.Dimension = True
            DwgFlags.Material = True
            DwgFlags.Thickness = True
            UpdateMainMenu()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub OnPrintPage2(e As Object, o As System.Drawing.Printing.PrintPageEventArgs)

    End Sub

    ''' <summary>
    ''' Runs on Shown rather than Load, so the form is already visible while a project opens.
    ''' IsLoading is held True throughout. It is reset only at the end of the Try, so the early exit
    ''' for a missing file leaves it True.
    ''' </summary>
    Private Sub OnMainMenuLoad(e As Object, o As System.EventArgs) Handles MyBase.Shown
        IsLoading = True
        ValretroProjectName = ProjectName
        CustomMsgLicenseID = GlobalState.LicenseManager.LicenseID

        Try

            ' The damp pad estimate menu is shown only when GlobalState.IsSaved is True.
            If GlobalState.IsSaved = True Then
                Me.mnuDampPadEst.Visible = True
            Else
                Me.mnuDampPadEst.Visible = False
            End If
            CreateViewportContextMenu()
            ProcessCompanyInfoFile()


            ' A project named on the command line, or saved as the start-up default, is opened in
            ' either mode; the demo choice comes only without one.
            ViewSettings2.LoadSingleValue()
            ' When licensed with no pending path, the user chooses from the demo dialog; otherwise
            ' a pending path, if any, is opened directly.
            If GlobalState.IsLicensed And String.IsNullOrEmpty(GlobalState.PendingMessage) Then

                ' The two heights are read in inches and in feet and turned into display strings
                ' for the message. That message is built but not shown in this method.
                Dim curStackHt = SecuritySoftware.Demo_Stack_Ht("in")
                Dim maxStackHt = SecuritySoftware.Demo_Stack_Ht("ft")
                Dim custommsg As String
                custommsg = "Thank You for your interest in BribeLor. This demo version is limited so you cannot save drawings greater than " _
                                                    & MecaLibrary.MecaUnits.Unit_Elev2.SendStrToForm(curStackHt, "in", True, False) & " Tall.  You can still open a saved model up to " & MecaLibrary.MecaUnits.Unit_Elev2.SendStrToForm(maxStackHt, "ft", True, False) & " and inspect the drawing.  For questions new information contact the VALRETRO Office at 555-010-0199.  Goodbye"

                Dim demofilename As String
                demofilename = ""
                Dim demo As New frmLimitedDemo
                Dim dir As String
                dir = System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)

                demo.ShowDialog()
                ' Demo and DemoGuy pick a model file beside the executable, and Blank clears the
                ' path. If none of them is set, OutputPath keeps its earlier value and
                ' demofilename stays empty.
                If demo.Demo Then
                    'Demo Stack
                    GlobalState.OutputPath = dir & "\BribeLor - DEMO.m4stk"
                    demofilename = "\BribeLor - DEMO.m4stk"
                ElseIf demo.DemoGuy Then
                    GlobalState.OutputPath = dir & "\DEMO GUY_5.m4stk"
                    demofilename = "\DEMO GUY_5.m4stk"
                ElseIf demo.Blank Then
                    GlobalState.OutputPath = ""
                End If
                CustomFileName = GlobalState.OutputPath
                If Not String.IsNullOrEmpty(GlobalState.OutputPath.Trim()) Then
                    ' A path that does not exist opens nothing and shows no message.
                    If System.IO.File.Exists(GlobalState.OutputPath.Trim()) Then
                        Risers.Clear()
                        Risers.FileIO("open", False, 0, 0)
                        ' The first riser in the freshly opened collection becomes the current
                        ' one.
                        CurrentRiser = Risers(0)
                        Units = Risers.Units
                        UpdateMainMenu()
                        UpdateMainMenuTitle()
                        Dim filePath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop)
                        ' The opened demo is resaved as Desktop\BribeLor - DEMO.m4stk or
                        ' Desktop\DEMO GUY_5.m4stk. The copy beside the executable is not written
                        ' by this save.
                        GlobalState.OutputPath = filePath & demofilename
                        ' The call passes the Desktop path directly, so the resave goes to the
                        ' same target that OutputPath was just set to.
                        SaveAsFile_Click(Nothing, Nothing, False, 0, 0, GlobalState.OutputPath, "") 'Resave Stack

                        MessageBox.Show( _
                                                    "Thank You for your interest in BribeLor. Unfortunately, This demo file is limited in height.  Your File was saved on your Desktop.")

                    End If
                End If
            Else
                If Not String.IsNullOrEmpty(GlobalState.PendingMessage) Then
                    ' PendingMessage holds the path of the project to open here.
                    GlobalState.OutputPath = GlobalState.PendingMessage
                    CustomFileName = GlobalState.PendingMessage

                    ' Drops the last three characters and appends "bkp". For example, "job.stk"
                    ' becomes "job.bkp", and "job.m4stk" becomes "job.m4bkp".
                    GlobalState.ArchivePath = Strings.Left(GlobalState.OutputPath, Len(GlobalState.OutputPath) - 3) & "bkp"
                    ' The file is read into a separate collection first, so Risers is cleared and
                    ' replaced only after the open returns without throwing.
                    Dim Rtemp As New clsRiser_Collection
                    If Len(GlobalState.OutputPath) <> 0 Then
                        ' A missing file shows a message and leaves Shown early, skipping the
                        ' visibility and layout steps below.
                        If Not System.IO.File.Exists(GlobalState.OutputPath) = True Then
                            MessageBox.Show("The file " & System.IO.Path.GetFileName(GlobalState.OutputPath) & " does not exist, please reopen in " & System.IO.Path.GetDirectoryName(GlobalState.OutputPath) & ".", "BribeLor")
                            Exit Sub
                        End If
                        Rtemp.FileIO("open", False, 0, 0)
                        Risers.Clear()
                        Risers = Rtemp
                        CurrentRiser = Risers.Item(0)
                        ' The current riser takes its Codes from the collection as a whole.
                        CurrentRiser.Codes = Risers.Codes
                        Units = Risers.Units
                    End If
                    UpdateMainMenuTitle()
                    ' This local DwgFlags hides the shared one within this block, so AllTrue here
                    ' acts only on the new local object.
                    Dim DwgFlags = New Classes_DwgFlags.clsDwgFlags
                    DwgFlags.AllTrue()
                    Units = Risers.Units
                    ' The unit string "in" selects English; any other value selects Metric.
                    If Units = "in" Then
                        Me.rdEnglish.Checked = True
                    Else
                        Me.rdMetric.Checked = True
                    End If

                    UpdateMainMenu()
                End If
            End If
            ' The breech and batch tools are shown only to master users.
            If MecaLibrary.MecaFileIO.IsValretroMasterUser() Then
                BreechRectNew.Visible = True
                BatchToolToolStripMenuItem.Visible = True
            Else
                BreechRectNew.Visible = False
                BatchToolToolStripMenuItem.Visible = False
            End If
            ' The second panel starts collapsed, and the collapse button shows the matching image.
            SplitContainer1.Panel2Collapsed = True
            btnCollapse.Image = CType(BribeLor.Resources.Images.Bitmap02(), System.Drawing.Image)
            IsLoading = False
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the viewport's context menu with two items that act on the entity picked by the
    ''' last mouse-down.
    ''' </summary>
    Private Sub CreateViewportContextMenu()
        Try
            Dim cm As New System.Windows.Forms.ContextMenu()
            Dim mnuItem0 As New System.Windows.Forms.MenuItem("Move Text")
            ' The menu items run the change-text and delete actions on the label under the cursor.
            AddHandler mnuItem0.Click, AddressOf OnChangeTextClick
            Dim mnuItem2 As New System.Windows.Forms.MenuItem("Delete")
            AddHandler mnuItem2.Click, AddressOf OnDeleteClick
            cm.MenuItems.Add(mnuItem0)
            cm.MenuItems.Add(mnuItem2)
            Me.MainViewport.ContextMenu = cm
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Parameterless handler, which VB's relaxed delegates allow. It catches what Viewport_Delete
    ''' rethrows and shows it to the user.
    ''' </summary>
    Private Sub OnDeleteClick()
        Try
            Viewport_Delete()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Catches what Viewport_ChangeText rethrows and shows it to the user.
    ''' </summary>
    Private Sub OnChangeTextClick()
        Try
            Viewport_ChangeText()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' The toolbar buttons forward to the matching menu handlers, passing the same sender and
    ''' arguments.
    ''' </summary>
    Private Sub OnNewFileMenuClick(sender As System.Object, e As System.EventArgs) Handles tbNew.Click
        NewFile_Click(sender, e)
    End Sub

    Private Sub OnOpenFileMenuClick(sender As System.Object, e As System.EventArgs) Handles tbOpen.Click
        OpenFile_Click(sender, e)
    End Sub

    Private Sub OnSaveFileMenuClick(sender As System.Object, e As System.EventArgs) Handles tbSave.Click
        SavFile_Click(sender, e)
    End Sub

    Private Sub OnHelpMenuClick(sender As System.Object, e As System.EventArgs) Handles tbHelp.Click
        HelpCont_Click(sender, e)
    End Sub

    Private Sub OnPrintPreviewClick(sender As System.Object, e As System.EventArgs) Handles tbPrintPreview.Click
        Try
            ' Previews printing at the viewport's current on-screen size.
            MainViewport.PrintPreview(MainViewport.Size, False)
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
End Class
End Namespace
