' Implements a modal dialog for editing one vertical stiffener: its section (country, shape, size,
' configuration), material, shell width override, custom rectangles and its list of orientations,
' with a preview drawn in the Eyeshot viewport vpStiff. Launch_Form stores the caller's stiffener
' and unit system and then blocks on ShowDialog. form_Load seeds the combos from
' VerStiff.Stiffener and calls UpdFormate_Form, which rebuilds the dependent lists in order
' (country, shape, size, configuration, material) and redraws the preview. The shared UpdFormate
' flag stops the combo change handlers from re-entering that rebuild while it runs. btnOK_Click
' writes the selections back into VerStiff and raises Tracker_Module.IsDataChanged when the form's
' controls changed.
Imports MecaLibrary
Imports MecaLibrary.Meca_StrucShapes
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.Module_Eyeshot
Imports MecaLibrary.Module_Rectangle
Imports System.Math


Public Class frmVerticalStiffSelection
#Region "Property: Variables"

    Public Form_Title As String

    Public StiffSelected As Integer

    Public Elev_Min As Double = 0.0#
    Public Elev_Max As Double = 0.0#
    Public Elev_Adj As Double = 0.0#

    ''' <summary>
    ''' Unit system string passed to every Unit_Len, Unit_Deg and Unit_Elev conversion; Launch_Form
    ''' sets it before ShowDialog, so it is ready when Load runs.
    ''' </summary>
    Private Units_Form As String

    ''' <summary>
    ''' The stiffener being edited; Launch_Form replaces this default instance with the caller's
    ''' before the form loads.
    ''' </summary>
    Public VerStiff As New VerStiff_Module.clsVerStiff

    ''' <summary>
    ''' Guard flag read by the combo, checkbox and dgCustom change handlers. UpdFormate_Form sets it
    ''' False while it rewrites lists and text, so the change events that this raises do not start a
    ''' nested rebuild.
    ''' </summary>
    Public UpdFormate As Boolean
    ''' <summary>
    ''' One auto-spacing dialog kept for the form's lifetime and reused on each btnAutoSpacing
    ''' click.
    ''' </summary>
    Public FormSpacing As New frmAutoSpacing
    ''' <summary>
    ''' dsXML and dtMaterial are refilled from the material XML file each time
    ''' BindMaterialSpecification runs.
    ''' </summary>
    Private dsXML As Data.DataSet
    Private dtMaterial As Data.DataTable
    ''' <summary>
    ''' Structural shape database; form_Load calls Setup_Shapes on it before any list or member
    ''' lookup.
    ''' </summary>
    Private StrucShapes As New Meca_StrucShapes.clsShapes

    Private ElevAdj As Double

    Private StackHt As Double

    ''' <summary>
    ''' Created in form_Load only while the global IsDataChanged flag is False, and marked clean
    ''' after the initial values are in place. btnOK_Click reads IsDirty under the same flag test.
    ''' </summary>
    Private _ControlTracker As Tracker_Module.FormControlTracker

    Private MaterialFilePath As String = ""
    ''' <summary>
    ''' Replaced by a fresh frmMaterial when the material XML file is missing, so that SyncMaterials
    ''' can produce it.
    ''' </summary>
    Private objMaterial As New frmMaterial

#End Region


#Region "Method: Form Viewing"


    ''' <summary>
    ''' Copies the arguments into fields before ShowDialog, because the Load handlers that run
    ''' inside ShowDialog read VerStiff and Units_Form. The call returns only after the dialog
    ''' closes.
    ''' </summary>
    Public Sub Launch_Form(ByVal _Form_Title As String, _
                           ByRef _VerticalStiffner As VerStiff_Module.clsVerStiff, _
                           ByVal _StiffSelected As Integer, _
                           ByVal _ElevAdj As Double, _
                           ByVal _StackHt As Double, _
                           ByVal _Units_Form As String)

        Form_Title = _Form_Title

        StiffSelected = _StiffSelected

        VerStiff = _VerticalStiffner

        ElevAdj = _ElevAdj
        StackHt = _StackHt

        Units_Form = _Units_Form

        ShowDialog()

    End Sub


#End Region


#Region "Method: Viewport Graphic"

    ''' <summary>
    ''' Redraws the preview from scratch. Each rectangle becomes a region, dimensions are added
    ''' next, and only after that is the viewport handed to chg_Viewport, followed by a zoom-to-fit
    ''' and repaint.
    ''' </summary>
    Public Sub Draw_Stiffener(ByVal Rect_Collection As clsRectangle_Collection, ByVal Dim_Collection As clsLinearDimCollection)

        ' The clear comes before the Nothing test, so a Nothing collection leaves an empty
        ' viewport rather than the old drawing.
        vpStiff.Entities.Clear()

        If Rect_Collection Is Nothing Then Exit Sub

        Try

            Dim x, y As Double

            For i As Integer = 0 To Rect_Collection.Count - 1

                With Rect_Collection.Item(i)

                    ' Rectangles are stored by centre; the region needs its lower-left corner,
                    ' e.g. Xc = 2 with Dx = 4 gives x = 0.
                    x = .Xc - .Dx / 2
                    y = .Yc - .Dy / 2

                    ' A rectangle with zero or negative width or height is not drawn.
                    If .Dx > 0 And .Dy > 0 Then
                        Dim myRgn As New devDept.Eyeshot.Entities.RectangularRegion(x, y, .Dx, .Dy, 0, False)
                        ' Regions go on layer 0, which form_Load creates in black.
                        vpStiff.Entities.Add(myRgn, 0)
                    End If

                End With

            Next

            If Not Dim_Collection Is Nothing Then

                For i As Integer = 0 To Dim_Collection.Count - 1

                    With Dim_Collection.Item(i)
                        .AddToViewport(vpStiff, Units_Form, 1)
                    End With

                Next

            End If

            ' Runs after all entities exist, so chg_Viewport works against the freshly drawn set.
            With VerStiff.Stiffener.chg_Viewport
                .Set_Viewport(vpStiff)
            End With

            With vpStiff
                .ZoomFit()
                .Invalidate()
            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Rebuilds the cascade of choices: each list is refilled from the shape database. The previous
    ''' text is kept if it is still valid; otherwise the first entry is taken, and that value feeds
    ''' the next list. It then rebinds materials, enables controls for the shape and redraws the
    ''' preview. UpdFormate is restored to True on success and in the Catch before the rethrow.
    ''' </summary>
    Private Sub UpdFormate_Form()

        UpdFormate = False

        Try

            Dim Country As String

            Dim Shape As String
            Dim Size As String
            Dim Config As String

            ' The current texts are captured first because clearing a combo's Items can change its
            ' Text.
            Country = cbCountry.Text
            Shape = cbShape.Text
            Size = cbSize.Text
            Config = cbConfig.Text

            ' A new ring object; its Rectangles and Dim_Collection feed the preview and the grid
            ' for every shape except FLAT.
            Dim StiffRing As New MecaLibrary.Stiffening_Rings.clsRiserStiffeningRing

            '****************************
            '*      Country
            '****************************
            Dim Country_List As ArrayList
            Country_List = StrucShapes.Country_List(False)

            cbCountry.Items.Clear()

            For i As Integer = 0 To Country_List.Count - 1
                cbCountry.Items.Add(Country_List.Item(i))
            Next

            Dim Found As Boolean
            Found = False
            ' Keeps the previous country if it is still listed, else falls back to the first. An
            ' empty list makes Item(0) throw into the Catch.
            For i As Integer = 0 To Country_List.Count - 1

                If Country = Country_List.Item(i) Then
                    Found = True
                    Exit For
                End If

            Next

            If Found Then

                cbCountry.Text = Country

            Else

                cbCountry.Text = Country_List.Item(0)

            End If


            '****************************
            '*      Shape
            '****************************
            Country = cbCountry.Text
            Dim Shape_List As ArrayList = StrucShapes.Shape_List(Country)

            ' A FLAT selection takes its shape list from the American set rather than from the
            ' selected country's.
            If Shape = "FLAT" Then

                Shape_List = StrucShapes.Shape_List("American")

            End If

            cbShape.Items.Clear()

            For i As Integer = 0 To Shape_List.Count - 1
                cbShape.Items.Add(Shape_List.Item(i))
            Next


            Found = False
            For i As Integer = 0 To Shape_List.Count - 1

                If Shape_List.Item(i) = Shape Then
                    Found = True
                End If

            Next

            If Found = True Then

                cbShape.Text = Shape

            Else

                cbShape.Text = Shape_List.Item(0)

            End If

            '****************************
            '*      Size
            '****************************
            Shape = cbShape.Text

            ' FLAT and CUSTOM have no country. The variable and the combo both become "Not
            ' Applicable", so the size list and FindMember below are queried with that value.
            If Shape = "FLAT" Or Shape = "CUSTOM" Then
                Country = "Not Applicable"
                cbCountry.Text = Country
                cbCountry.Enabled = False
            Else
                cbCountry.Enabled = True
            End If


            Dim SizeList As ArrayList = StrucShapes.Size_List(Country, Shape)

            cbSize.Items.Clear()

            For i As Integer = 0 To SizeList.Count - 1
                cbSize.Items.Add(SizeList.Item(i))
            Next


            ' A size the database knows for this country and shape is kept. Otherwise the first
            ' listed size is taken, except for FLAT and CUSTOM, where whatever is in the size box
            ' is left alone.
            If StrucShapes.Database.FindMember(Country, Shape, Size) Then

                cbSize.Text = Size

            Else

                Select Case Shape
                    Case "FLAT", "CUSTOM"

                    Case Else
                        cbSize.Text = SizeList.Item(0)

                End Select

            End If

            If Shape = "FLAT" Then
                cbSize.Enabled = False
            Else
                cbSize.Enabled = True
            End If

            '****************************
            '*     Config List
            '****************************

            Size = cbSize.Text

            Dim DataVals As Meca_StrucShapes.clsStrucShape

            ' Depth and flange width of the chosen member decide the angle configurations: e.g. D
            ' = 4, Bf = 4 gives the two equal-angle entries, while D = 6, Bf = 4 gives the four
            ' unequal ones.
            DataVals = StrucShapes.StrucShape(Country, Size, 0, 0)

            Dim Depth As Double
            Dim Bf As Double

            Depth = DataVals.D
            Bf = DataVals.Bf

            '********************************
            '*      Config
            '********************************

            If cbShape.Text = "CUSTOM" Then
                ' CUSTOM makes the size box a free-text field instead of a fixed drop-down list.
                cbSize.DropDownStyle = ComboBoxStyle.Simple
            Else
                cbSize.DropDownStyle = ComboBoxStyle.DropDownList
            End If

            ' FLAT disables the configuration combo and CUSTOM leaves the list empty. A shape
            ' outside these cases also leaves it empty, and Item(0) further down then throws into
            ' the Catch.
            Dim Config_List As ArrayList = New ArrayList

            cbConfig.Enabled = True

            Select Case Shape
                Case "ANGLE"
                    If Depth = Bf Then
                        Config_List.Add("Equal Angle w/ Leg Inward")
                        Config_List.Add("Equal Angle w/ Leg Outward")
                    Else
                        Config_List.Add("Unequal Angle w/ Long Leg Inward")
                        Config_List.Add("Unequal Angle w/ Long Leg Outward")
                        Config_List.Add("Unequal Angle w/ Short Leg Inward")
                        Config_List.Add("Unequal Angle w/ Short Leg Outward")
                    End If


                Case "CHANNEL"
                    Config_List.Add("Channel in Strong Direction")
                    Config_List.Add("Channel in Weak Direction with web Welded")
                    Config_List.Add("Channel in Weak Direction with Flanges Welded")

                Case "IBEAM"
                    Config_List.Add("IBeam Strong Direction")
                    Config_List.Add("IBeam Weak Direction")


                Case "TEE"
                    Config_List.Add("Tee with the Web Directed Inward")
                    Config_List.Add("Tee with the Web Directed Outward")

                Case "FLAT"
                    cbConfig.Enabled = False

                Case "CUSTOM"


            End Select

            cbConfig.Items.Clear()

            ' FLAT and CUSTOM are skipped so that no configuration items are listed for them;
            ' every other shape keeps its previous configuration if listed, else the first one.
            Select Case Shape
                Case "FLAT", "CUSTOM"

                Case Else
                    For i As Integer = 0 To Config_List.Count - 1
                        cbConfig.Items.Add(Config_List.Item(i))
                    Next

                    Found = False
                    For i As Integer = 0 To Config_List.Count - 1
                        If Config_List.Item(i) = Config Then
                            Found = True
                            Exit For
                        End If
                    Next

                    If Found = True Then
                        cbConfig.Text = Config
                    Else
                        cbConfig.Text = Config_List.Item(0)
                    End If

            End Select

            '***************************
            '       Material
            '***************************

            If cbShape.Text = "CUSTOM" Then
                cbConfig.DropDownStyle = ComboBoxStyle.Simple
            Else
                cbConfig.DropDownStyle = ComboBoxStyle.DropDownList
            End If

            ' Rebinding resets the material combo to its placeholder, after which the material
            ' stored on the stiffener is reselected. Each rebuild therefore shows the stored
            ' material again, not the one last picked in the combo.
            BindMaterialSpecification()

            If VerStiff.Stiffener.Material IsNot Nothing Then
                cbMaterialSpecification.SelectedValue = VerStiff.Stiffener.Material
            End If

            '******************************
            '        Stiffener
            '******************************

            If Shape = "CUSTOM" Then
                dgCustom.Enabled = True
            Else
                dgCustom.Enabled = False
            End If

            Country = cbCountry.Text
            Shape = cbShape.Text
            Config = cbConfig.Text

            Size = cbSize.Text

            Dim Rect_Col = New clsRectangle_Collection
            Dim Dim_Col = New clsLinearDimCollection


            ' FLAT draws and lists empty collections, which clears the preview and the custom grid
            ' rows.
            If Shape = "FLAT" Then
                Draw_Stiffener(Rect_Col, Dim_Col)
                Refresh_dgCustom(Rect_Col)
            Else
                Draw_Stiffener(StiffRing.Rectangles, StiffRing.Dim_Collection)
                Refresh_dgCustom(StiffRing.Rectangles)
            End If

            ' The override value box follows the checkbox; this is why the checkbox handler runs
            ' the whole rebuild.
            If chkShellWidthOverride.Checked Then
                txtShellWidthOverrideValue.Enabled = True
            Else
                txtShellWidthOverrideValue.Enabled = False
            End If

            UpdFormate = True

        Catch ex As Exception
            UpdFormate = True
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Recreates the single orientation column with a degree unit label and refills it from
    ''' VerStiff.OrientalList after ArrayListElevNonZero filtering, converting each stored value
    ''' into form units.
    ''' </summary>
    Private Sub dgvOrientation_UpdFormat()

        Try

            With dgvOrientation

                .Columns.Clear()

                .Columns.Add("Orientation", "Orientation " & Unit_Deg.UnitParenthesisStr(Units_Form))

                .Rows.Clear()

                If VerStiff.OrientalList IsNot Nothing Then

                    Dim list As ArrayList = ArrayListElevNonZero(VerStiff.OrientalList, 0)

                    For i As Integer = 0 To list.Count - 1
                        .Rows.Add(Unit_Deg.SendStrToForm(Val(list(i)), Units_Form, False, True))
                    Next

                End If

                .Columns(0).Width = 80

                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                .Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter

            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Closes without writing the form's fields back; viewport edits already made through the
    ''' context menu went straight to chg_Viewport and are not undone.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click

        Me.Close()

    End Sub

#End Region

#Region "Method: Customer Input"

    ''' <summary>
    ''' Loads the material specifications from the XML file at frmMaterial.MaterialFilePath,
    ''' regenerating the file first when it is missing. It binds them to the combo with the
    ''' MaterialValue column as both display and value, so SelectedValue is the material string that
    ''' btnOK_Click stores.
    ''' </summary>
    Private Sub BindMaterialSpecification()

        Try

            'reset the material xml in bin folder from the database

            MaterialFilePath = frmMaterial.MaterialFilePath
            If IO.File.Exists(MaterialFilePath) = False Then
                objMaterial = New frmMaterial
                objMaterial.SyncMaterials()
            End If

            dsXML = New System.Data.DataSet
            dsXML.ReadXml(MaterialFilePath)
            ' Tables returns Nothing when the file has no MaterialSpecification table, and Copy
            ' then throws into the Catch.
            dtMaterial = dsXML.Tables("MaterialSpecification").Copy

            dtMaterial.DefaultView.RowFilter = Nothing

            'bind dropdown value
            cbMaterialSpecification.DataSource = Nothing
            dtMaterial.DefaultView.Sort = "MaterialValue ASC"
            cbMaterialSpecification.DataSource = dtMaterial.Copy.DefaultView
            cbMaterialSpecification.DisplayMember = "MaterialValue"
            cbMaterialSpecification.ValueMember = "MaterialValue"
            ' No material is selected after binding; the caller reselects the stored one, if any,
            ' and the placeholder text shows otherwise.
            cbMaterialSpecification.SelectedIndex = -1
            cbMaterialSpecification.Text = "Select Material Specification"

        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Copies the form's values into VerStiff.Stiffener and rebuilds OrientalList from the grid,
    ''' then sets the global changed flag and closes. Any exception goes to the custom message box
    ''' and the dialog stays open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click

        Try

            With VerStiff

                .Stiffener.Country = cbCountry.Text
                .Stiffener.Shape = cbShape.Text
                .Stiffener.Size = cbSize.Text
                .Stiffener.Config = cbConfig.Text
                ' With the placeholder showing, SelectedValue is Nothing and ToString throws, so
                ' the Catch reports it and nothing after this line is written.
                .Stiffener.Material = cbMaterialSpecification.SelectedValue.ToString
                .Stiffener.Shell_Width_Override = chkShellWidthOverride.Checked
                ' The typed override is converted from form units to internal length units.
                .Stiffener.Shell_Width_Override_Value = Unit_Len.GetValFromForm(txtShellWidthOverrideValue.Text, Units_Form, False)

                ' The custom section is rebuilt from the grid rows; the dimension collection built
                ' alongside is not kept.
                If .Stiffener.Shape = "CUSTOM" Then
                    Dim Dim_Col As New clsLinearDimCollection
                    Dim RectCol As New clsRectangle_Collection
                    dgCustom_Rect_And_Dim(RectCol, Dim_Col)
                    .Stiffener.Custom = RectCol
                Else
                    .Stiffener.Custom = Nothing
                End If

                ' The grid's last row is the blank entry row, so one row with a zero value means
                ' no orientations. The warning is shown and OrientalList is left as it was, and
                ' the dialog still closes.
                If dgvOrientation.Rows.Count = 1 And Val(dgvOrientation(0, 0).Value) = 0 Then
                    MsgBox("No Orientation were entered, and so this Vertical stiffner is not utilized on the stack anywhere.")
                Else

                    'set vertical stiffener orientation
                    If .OrientalList IsNot Nothing Then .OrientalList.Clear()

                    ' Gather the stiffner orientations
                    Dim ElevDeg As Double

                    ' Stops at Count - 2 to skip the blank entry row; with two entries and the
                    ' blank row, i runs 0 and 1.
                    For i As Integer = 0 To dgvOrientation.Rows.Count - 2

                        ElevDeg = Unit_Deg.GetValFromForm(dgvOrientation(0, i).Value, Units_Form, False)

                        ' Exit Sub leaves the dialog open, but the stiffener fields above and the
                        ' orientations of earlier rows are already written.
                        If ElevDeg < 0 Then
                            MsgBox("Error, an elevation has been entered that is below the bottom of the stack.  Please make sure that there are not any elevations below " & Unit_Elev.SendStrToForm(0, Units_Form, True, False))
                            Exit Sub
                        End If

                        If .OrientalList Is Nothing Then .OrientalList = New ArrayList

                        .OrientalList.Add(ElevDeg)

                    Next

                End If

            End With

            ' The global flag is only raised here, never cleared; a dirty tracker turns it on.
            If Tracker_Module.IsDataChanged = False Then
                If _ControlTracker.IsDirty Then
                    Tracker_Module.IsDataChanged = True
                End If
            End If

            Me.Close()

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub


    ''' <summary>
    ''' Prepares the shape database, seeds the combos and grids from the stored stiffener, creates
    ''' the viewport layers and runs the first rebuild. The control tracker is taken last, so the
    ''' loaded values count as clean.
    ''' </summary>
    Private Sub form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            StrucShapes.Setup_Shapes(False)

            ' On a first load UpdFormate is still False, so setting these texts does not trigger a
            ' rebuild before the grids and layers exist.
            cbCountry.Text = VerStiff.Stiffener.Country
            cbShape.Text = VerStiff.Stiffener.Shape
            cbSize.Text = VerStiff.Stiffener.Size
            cbConfig.Text = VerStiff.Stiffener.Config

            dgvOrientation_UpdFormat()

            With dgCustom

                .Columns.Add("Desc", "Description")
                .Columns.Add("Dx", "Dx " & Unit_Len.UnitParenthesisStr(Units_Form))
                .Columns.Add("Dy", "Dy " & Unit_Len.UnitParenthesisStr(Units_Form))
                .Columns.Add("Xc", "Xc " & Unit_Len.UnitParenthesisStr(Units_Form))
                .Columns.Add("Yc", "Yc " & Unit_Len.UnitParenthesisStr(Units_Form))

                .Columns(0).Width = 85

                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                For I As Integer = 1 To 4
                    .Columns(I).Width = 55

                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Columns(I).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter


                Next

            End With

            ' A stored country of "0" is shown as "American".
            If cbCountry.Text = "0" Then
                cbCountry.Text = "American"
            End If

            ' A stored custom section is loaded into the grid before the rebuild runs.
            If cbShape.Text = "CUSTOM" Then
                Refresh_dgCustom(VerStiff.Stiffener.Custom)
            End If


            lblElAdj.Text = Elev_Adj

            ' Layer 0 (black) holds the section regions, and Draw_Stiffener passes 1 when adding
            ' the dimensions.
            vpStiff.Layers.Add(0, Color.Black)
            vpStiff.Layers.Add(1, Color.Blue)

            ' The flag is set True first, and UpdFormate_Form lowers and restores it itself.
            UpdFormate = True
            UpdFormate_Form()

            If Tracker_Module.IsDataChanged = False Then
                _ControlTracker = New Tracker_Module.FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try


    End Sub


    ''' <summary>
    ''' Replaces the orientation rows with the values the auto-spacing dialog leaves in Elev_List,
    ''' converted to form units.
    ''' </summary>
    Private Sub btnAutoSpacing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoSpacing.Click

        Try

            ' More than one row means entries beyond the blank row. Once the user confirms, the
            ' rows are cleared before the spacing dialog opens, so cancelling that dialog leaves
            ' the grid empty.
            If dgvOrientation.Rows.Count > 1 Then

                Dim Msg As MsgBoxResult

                Msg = MsgBox("Proceeding will overwrite the elevations which have already been entered, proceed?", MsgBoxStyle.YesNo)

                If Msg = MsgBoxResult.No Then Exit Sub

                dgvOrientation.Rows.Clear()

            End If

            Dim Elev_List As New ArrayList

            FormSpacing.Launch_Form(Elev_List, Units_Form)

            If FormSpacing.Cancelled = False Then

                If Elev_List.Count > 0 Then

                    With dgvOrientation
                        For i As Integer = 0 To Elev_List.Count - 1

                            .Rows.Add(Unit_Elev.SendStrToForm(Elev_List.Item(i), Units_Form, False, False))

                        Next
                    End With
                End If

            End If

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Each combo change reruns the full cascade, but only while UpdFormate is True; changes made
    ''' by the rebuild itself are ignored.
    ''' </summary>
    Private Sub cbCountry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCountry.SelectedIndexChanged

        Try

            If UpdFormate Then UpdFormate_Form()

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub
    Private Sub cbShape_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbShape.SelectedIndexChanged

        Try

            If UpdFormate Then UpdFormate_Form()

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub
    Private Sub cbSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSize.SelectedIndexChanged

        Try

            If UpdFormate Then UpdFormate_Form()

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub
    Private Sub cbConfig_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbConfig.SelectedIndexChanged

        Try

            If UpdFormate Then UpdFormate_Form()

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub cbMatl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            If UpdFormate Then UpdFormate_Form()

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

#End Region


#Region "Method: Shell Width Override"

    ''' <summary>
    ''' Toggling the override reruns the whole rebuild, which is where the value box's enabled state
    ''' is set.
    ''' </summary>
    Private Sub chkShellWidthOverride_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkShellWidthOverride.CheckedChanged

        Try
            If UpdFormate Then UpdFormate_Form()

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

#End Region

#Region "Method: dgCustom"


    ''' <summary>
    ''' Fills the custom grid with one row per rectangle (description, Dx, Dy, Xc, Yc in form
    ''' units). A Nothing collection leaves the existing rows untouched; an empty one clears them.
    ''' </summary>
    Private Sub Refresh_dgCustom(ByVal Rect_Collection As clsRectangle_Collection)

        Try

            With dgCustom

                If Rect_Collection IsNot Nothing Then

                    .Rows.Clear()

                    Dim Desc As String


                    For i As Integer = 0 To Rect_Collection.Count - 1

                        Desc = Rect_Collection.Item(i).Desc

                        .Rows.Add()

                        ' Rows were cleared above, so row i lines up with rectangle i.
                        .Item(0, i).Value = Desc
                        .Item(1, i).Value = Unit_Len.SendStrToForm(Rect_Collection.Item(i).Dx, Units_Form, False, False)
                        .Item(2, i).Value = Unit_Len.SendStrToForm(Rect_Collection.Item(i).Dy, Units_Form, False, False)
                        .Item(3, i).Value = Unit_Len.SendStrToForm(Rect_Collection.Item(i).Xc, Units_Form, False, False)
                        .Item(4, i).Value = Unit_Len.SendStrToForm(Rect_Collection.Item(i).Yc, Units_Form, False, False)

                    Next

                End If

            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Reads the custom grid twice. The first pass finds the overall extent of all rectangles; the
    ''' second adds each positive-size rectangle to Rect_Col, with a width dimension above it and a
    ''' height dimension to its left, both scaled to that extent.
    ''' </summary>
    Private Sub dgCustom_Rect_And_Dim(ByRef Rect_Col As clsRectangle_Collection, ByRef Dim_Col As clsLinearDimCollection)

        Try

            With dgCustom

                Dim arrowSize As Single

                Dim Dx, Dy As Double


                Dim x_max As Double
                Dim y_max As Double

                Dim x_min As Double
                Dim y_min As Double

                With dgCustom

                    For I As Integer = 0 To .Rows.Count - 1

                        Dim Dx_Val As Double = Unit_Len.GetValFromForm(.Item(1, I).Value, Units_Form, False)
                        Dim Dy_Val As Double = Unit_Len.GetValFromForm(.Item(2, I).Value, Units_Form, False)

                        Dim Xc As Double = Unit_Len.GetValFromForm(.Item(3, I).Value, Units_Form, False)
                        Dim Yc As Double = Unit_Len.GetValFromForm(.Item(4, I).Value, Units_Form, False)

                        Dim xt As Double = Xc + Dx_Val / 2
                        Dim yt As Double = Yc + Dy_Val / 2
                        Dim xb As Double = Xc - Dx_Val / 2
                        Dim yb As Double = Yc - Dy_Val / 2

                        ' The extent starts from zero on every side, so it always includes the
                        ' origin. One row with Dx = 4, Dy = 2, Xc = 5, Yc = 1 gives x from 0 to 7
                        ' and y from 0 to 2.
                        If xt > x_max Then
                            x_max = xt
                        End If

                        If yt > y_max Then
                            y_max = yt
                        End If

                        If xb < x_min Then
                            x_min = xb
                        End If

                        If yb < y_min Then
                            y_min = yb
                        End If

                    Next

                    Dx = Math.Abs(x_max - x_min)
                    Dy = Math.Abs(y_max - y_min)

                    ' One fifth of the larger extent, quartered; the example above gives 0.25 * 7
                    ' / 5 = 0.35.
                    arrowSize = 0.25 * (Math.Max(Dx, Dy) / 5)


                    For I As Integer = 0 To .Rows.Count - 1

                        Dim Desc As String
                        Dim Dx_Val As Double
                        Dim Dy_Val As Double
                        Dim Xc As Double
                        Dim Yc As Double


                        Desc = .Item(0, I).Value
                        Dx_Val = Unit_Len.GetValFromForm(.Item(1, I).Value, Units_Form, False)
                        Dy_Val = Unit_Len.GetValFromForm(.Item(2, I).Value, Units_Form, False)

                        Xc = Unit_Len.GetValFromForm(.Item(3, I).Value, Units_Form, False)
                        Yc = Unit_Len.GetValFromForm(.Item(4, I).Value, Units_Form, False)

                        ' Rows with zero or negative width or height add neither a rectangle nor
                        ' dimensions.
                        If Dx_Val > 0 And Dy_Val > 0 Then

                            Rect_Col.AddRect(Desc, Dx_Val, Dy_Val, Xc, Yc, 0, True)

                            Dim dimy = New Module_Eyeshot.clsLinearDim
                            Dim dimx = New Module_Eyeshot.clsLinearDim

                            ' The width dimension spans the top edge with its text at the centre,
                            ' a quarter of the overall height above that edge (0.5 in the
                            ' example); the label is the absolute width in form units.
                            dimx.SetAll(devDept.Geometry.Plane.XY, _
                                       New devDept.Geometry.Point3D(Xc - Dx_Val / 2, Yc + Dy_Val / 2), _
                                       New devDept.Geometry.Point3D(Xc + Dx_Val / 2, Yc + Dy_Val / 2), _
                                       New devDept.Geometry.Point3D(Xc, Yc + Dy_Val / 2 + Dy / 4), _
                                       Unit_Len.SendStrToForm(Math.Abs(Dx_Val), Units_Form, True, False), 0, arrowSize)

                            ' The height dimension spans the left edge, offset a quarter of the
                            ' overall width to the left (1.75 in the example).
                            dimy.SetAll(devDept.Geometry.Plane.XY, _
                                       New devDept.Geometry.Point3D(Xc - Dx_Val / 2, Yc - Dy_Val / 2), _
                                       New devDept.Geometry.Point3D(Xc - Dx_Val / 2, Yc + Dy_Val / 2), _
                                       New devDept.Geometry.Point3D(Xc - Dx_Val / 2 - Dx / 4, Yc), _
                                       Unit_Len.SendStrToForm(Math.Abs(Dy_Val), Units_Form, True, False), 0, arrowSize)


                            Dim_Col.Add(dimy)
                            Dim_Col.Add(dimx)

                        End If

                    Next

                End With

            End With

        Catch ex As Exception
            Throw ex
        End Try


    End Sub


    ''' <summary>
    ''' Builds fresh collections from the grid and redraws the preview, so nothing accumulates
    ''' between calls.
    ''' </summary>
    Private Sub dgCustom_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        Try

            Dim Dim_Col As New clsLinearDimCollection
            Dim RectCol As New clsRectangle_Collection
            dgCustom_Rect_And_Dim(RectCol, Dim_Col)
            Draw_Stiffener(RectCol, Dim_Col)

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub


    ''' <summary>
    ''' Skips while UpdFormate is False, as during UpdFormate_Form when Refresh_dgCustom rewrites
    ''' cells. There is no Try here, so errors go to the caller.
    ''' </summary>
    Private Sub dgCustom_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

        If UpdFormate = False Then Exit Sub

        Dim Dim_Col As New clsLinearDimCollection
        Dim RectCol As New clsRectangle_Collection
        dgCustom_Rect_And_Dim(RectCol, Dim_Col)
        Draw_Stiffener(RectCol, Dim_Col)

    End Sub
#End Region

#Region "Method: Printing Functionality"

    ''' <summary>
    ''' Renders the viewport to a bitmap at twice PictureBox1's size and shows it in PictureBox1. It
    ''' then asks for page setup, prints the form through PrintForm1 and hides the picture again.
    ''' </summary>
    Private Sub btnPrintForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintForm.Click

        Try

            'Create a Bitmap of the Form Image.
            Dim ptPict = PictureBox1.Location
            Dim szPict = PictureBox1.Size
            Dim recPict = New System.Drawing.Rectangle(ptPict.X, ptPict.Y, szPict.Width, szPict.Height)

            Dim vpSize = vpStiff.Size
            Dim sizeOut = New Size(recPict.Width * 2, recPict.Height * 2)

            ' Entities are regenerated and interface elements compiled so the bitmap reflects the
            ' current drawing.
            vpStiff.Entities.Regen(Nothing)
            vpStiff.CompileUserInterfaceElements()

            Dim bmpout As Bitmap = vpStiff.RenderToBitmap(sizeOut, False, True)

            PictureBox1.BackgroundImageLayout = ImageLayout.Stretch
            PictureBox1.BackgroundImage = bmpout
            PictureBox1.Visible = True

            Dim pagsetupdlg As New PageSetupDialog

            pagsetupdlg.PrinterSettings = New Printing.PrinterSettings
            pagsetupdlg.PageSettings = New Printing.PageSettings
            pagsetupdlg.PageSettings.Landscape = True

            Dim result As DialogResult = pagsetupdlg.ShowDialog()

            ' Printing happens even if page setup is cancelled or its printer is invalid;
            ' PrintForm1 then keeps its existing settings.
            If result = Windows.Forms.DialogResult.OK Then
                If pagsetupdlg.PrinterSettings.IsValid Then
                    PrintForm1.PrinterSettings = pagsetupdlg.PrinterSettings
                    PrintForm1.PrinterSettings.DefaultPageSettings.Margins = New Printing.Margins(pagsetupdlg.PageSettings.Margins.Left, pagsetupdlg.PageSettings.Margins.Right, pagsetupdlg.PageSettings.Margins.Top, pagsetupdlg.PageSettings.Margins.Bottom)
                End If
            End If

            PrintForm1.Print()
            PictureBox1.Visible = False

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try


    End Sub

    ''' <summary>
    ''' Draws formImage, the capture GetFormImage stores, at offset 100, 100 on the page.
    ''' </summary>
    Private Sub pdForm_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdocForm.PrintPage

        e.Graphics.DrawImage(formImage, 100, 100)

    End Sub


    Dim formImage As Bitmap


    Private Declare Function BitBlt Lib "gdi32.dll" (ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Long

    ''' <summary>
    ''' Copies the form's on-screen area, including border and title bar, into formImage through
    ''' BitBlt on the form's device context.
    ''' </summary>
    Private Sub GetFormImage()

        Try

            Dim g1 As Graphics = Me.CreateGraphics
            Dim s As Size = Me.Size
            formImage = New Bitmap(s.Width, s.Height, g1)
            Dim g2 As Graphics = Graphics.FromImage(formImage)
            Dim dc1 As IntPtr = g1.GetHdc
            Dim dc2 As IntPtr = g2.GetHdc
            ' Example: Width 816 with client width 800 gives FormBorderHeight 16 and
            ' FormBorderWidth 8. Height 639 with client height 600 gives FormTopHeight 39 and
            ' FormTitleHeight 31.
            Dim FormBorderHeight As Integer = (Me.Width - Me.ClientRectangle.Width)
            Dim FormTopHeight As Integer = (Me.Height - Me.ClientRectangle.Height)
            Dim FormBorderWidth As Integer = (FormBorderHeight \ 2)
            Dim FormTitleHeight As Integer = (FormTopHeight - FormBorderWidth)
            ' Copying from (-8, -31) relative to the client area starts at the window's outer
            ' corner and covers 816 by 639.
            BitBlt(dc2, 0, 0, (Me.ClientRectangle.Width + FormBorderHeight), (Me.ClientRectangle.Height + FormTopHeight), dc1, -FormBorderWidth, -FormTitleHeight, 13369376)
            ' Both device contexts are released so the Graphics objects can be used again.
            g1.ReleaseHdc(dc1)
            g2.ReleaseHdc(dc2)

        Catch ex As Exception
            Throw ex
        End Try


    End Sub

#End Region


#Region "Method: vpStiff"

    ''' <summary>
    ''' Entity index recorded by the last MouseDown, used by the double-click and the context menu
    ''' actions; it is 0 until the first MouseDown.
    ''' </summary>
    Friend entityindex As Integer

    Private Sub vpStiff_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Try

            ' Eyeshot reports -1 when no entity is under the cursor, which the handlers below test
            ' for.
            entityindex = vpStiff.GetEntityUnderMouseCursor(e.Location, True)
            Dim alllabels As Integer() = vpStiff.GetAllLabelsUnderMouseCursor(e.Location, True)

            If entityindex >= 0 Then

            End If

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub vpStiff_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Try

            If (entityindex <> -1) AndAlso (e.Button = Windows.Forms.MouseButtons.Left) Then

            End If

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub


    Private Sub vPStiff_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Try

            ' Only a left double-click on an entity opens the text change.
            If (entityindex <> -1) AndAlso (e.Button = Windows.Forms.MouseButtons.Left) Then

                Viewport_ChangeText()

            End If

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Hands the recorded entity index to the stiffener's chg_Viewport, so the change is kept on
    ''' the stiffener until btnResetGraphics clears it.
    ''' </summary>
    Public Sub Viewport_ChangeText()

        Try

            With VerStiff.Stiffener.chg_Viewport
                .Change_Text(entityindex)
            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Removes the recorded entity through chg_Viewport, so the deletion is kept on the stiffener.
    ''' </summary>
    Public Sub Viewport_Delete()

        Try

            With VerStiff.Stiffener.chg_Viewport
                .Delete(entityindex)

            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' A second handler of the form's Load event; it only attaches the viewport's context menu.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            AddContextMenu()

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try


    End Sub

    ''' <summary>
    ''' The menu lambdas ignore the click arguments; both items act on whatever entityindex the last
    ''' MouseDown recorded.
    ''' </summary>
    Private Sub AddContextMenu()

        Try

            Dim cm As ContextMenu = New ContextMenu()

            Dim miDel As MenuItem = New MenuItem("Delete")
            AddHandler miDel.Click, Sub() menuItemDel_Click()
            Dim miChg As MenuItem = New MenuItem("Change Text")
            AddHandler miChg.Click, Sub() menuItemChg_Click()

            cm.MenuItems.Add(miDel)
            cm.MenuItems.Add(miChg)

            vpStiff.ContextMenu = cm

        Catch ex As Exception
            Throw ex
        End Try


    End Sub

    ''' <summary>
    ''' The rethrow sends errors to the menu's click event, as there is no message box here.
    ''' </summary>
    Private Sub menuItemDel_Click()

        Try

            Viewport_Delete()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub menuItemChg_Click()

        Try

            Viewport_ChangeText()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    Private Sub menuItemLdr_Click()

    End Sub

    Private Sub btnResetGraphics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetGraphics.Click

        Try

            Dim Msg As Integer

            Msg = MessageBox.Show("If you proceed any changes you have made will be lost, such as deleting dimension, changing text or relocating dimension lines.  Do you want to proceed?  (Yes to erase changes, and No to leave changes as-is)", "Proceed?", MessageBoxButtons.YesNoCancel)

            ' Only Yes acts; No and Cancel both leave the edits in place. After the clear, the
            ' rebuild redraws the preview from the section alone.
            If Msg = vbYes Then
                'Found later problems in special cases created, so just start from scratch if button is actually clicked.

                VerStiff.Stiffener.chg_Viewport.Clear()
                UpdFormate_Form()

            End If

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Opens the material database editor modally. The material combo picks up file changes only on
    ''' the next UpdFormate_Form run.
    ''' </summary>
    Private Sub btnMaterialDatabase_Click(sender As System.Object, e As System.EventArgs) Handles btnMaterialDatabase.Click

        Try

            Dim objFrmMaterial As New frmMaterial
            objFrmMaterial.ShowDialog()

        Catch ex As Exception
            IxmeTo.frmCustomMessage.ShowCustomMessage(ex, ex.Message, IxmeTo.Module_Main.ValretroProjectName, Me)
        End Try

    End Sub


End Class
