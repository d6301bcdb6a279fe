' Shows a modal dialog for editing one stiffening ring: its catalogue shape, size, configuration,
' material, flat-bar or custom rectangle geometry, and the elevations where it sits on the stack.
' Launch_Form loads the caller's ring and settings into fields and blocks in ShowDialog until
' btnOK writes the controls back into StiffRing, or until btnCancel sets Cancel. Nearly every
' control change runs UpdFormate_Form, which rebuilds the combo lists in the order country, shape,
' size, config, material, then redraws the section in the viewport. The UpdFormate flag gates
' those handlers so that the rebuild's own programmatic changes do not start it again. User edits
' to the drawing, such as deleted dimensions or changed text, live in StiffRing.chg_Viewport and
' are reapplied on every redraw.
Imports System.Drawing.Printing
Imports MecaLibrary.Module_Rectangle

Public Class frmStiffSelection

    Public Form_Title As String

    Public StiffSelected As Integer 'indicates which stiffener we are messing with (1 of 4 on turret)
    Public Elev_Min As Double = 0
    Public Elev_Max As Double = 0
    ''' <summary>
    ''' Added to StackHt to get the highest elevation offered to the auto ring spacing dialog, and
    ''' shown in lblElAdj as the elevation assumed at the bottom of the stack.
    ''' </summary>
    Public Elev_Adj As Double  '(maybe 1.5 if not zeroing reference elevation on Deck)
    ''' <summary>
    ''' Every unit conversion in the form gets this string; when it is "ENGLISH" in any letter case
    ''' the flat-bar labels read inches, otherwise millimetres.
    ''' </summary>
    Private Units_Form As String 'string holding units on the input screen
    ''' <summary>
    ''' Replaced by the caller's ring in Launch_Form, so btnOK writes its edits into the ring the
    ''' caller supplied.
    ''' </summary>
    Public StiffRing As New MecaLibrary.Stiffening_Rings.clsStiffener()
    ''' <summary>
    ''' Change handlers run UpdFormate_Form only while this is True. It stays False during
    ''' form_Load's initial fill and is set False for the length of each UpdFormate_Form run, so
    ''' combo and grid changes made by the code do not trigger a rebuild.
    ''' </summary>
    Public UpdFormate As Boolean 'set false when initializing form
    ''' <summary>
    ''' One instance is reused for every Auto Ring Spacing click, so its Cancelled value reflects
    ''' the latest launch.
    ''' </summary>
    Public FormRingSpacing As New frmAutoRingSpacing
    ''' <summary>
    ''' Reloaded from the material XML file on each call to BindMaterialSpecification and
    ''' BindMaterial.
    ''' </summary>
    Private dsXML As DataSet
    Private dtMaterial As DataTable
    Private StrucShapes As New MecaLibrary.Meca_StrucShapes.clsShapes
    ''' <summary>
    ''' Stack height from Launch_Form; only btnAutoRingSpacing_Click uses it.
    ''' </summary>
    Private StackHt As Double

    ''' <summary>
    ''' These three collections come from the caller and are only handed on to the auto ring spacing
    ''' dialog.
    ''' </summary>
    Private _Diameters As New MecaLibrary.Riser_Diameters.clsDiameter_Collection
    Private _Thickness As New MecaLibrary.Riser_Thickness.clsThickness_Collection
    Private _Codes As New Module_Codes.clsCodes

    ''' <summary>
    ''' Starts False and only btnCancel sets it, so closing the window any other way leaves it
    ''' False.
    ''' </summary>
    Public Cancel As Boolean = False

    Public Property Diameters() As MecaLibrary.Riser_Diameters.clsDiameter_Collection
        Get
            Return _Diameters
        End Get
        Set(value As MecaLibrary.Riser_Diameters.clsDiameter_Collection)
            _Diameters = value
        End Set
    End Property

    Public Property Thickness() As MecaLibrary.Riser_Thickness.clsThickness_Collection
        Get
            Return _Thickness
        End Get
        Set(value As MecaLibrary.Riser_Thickness.clsThickness_Collection)
            _Thickness = value
        End Set
    End Property
    Public Property Codes() As Module_Codes.clsCodes
        Get
            Return _Codes
        End Get
        Set(value As Module_Codes.clsCodes)
            _Codes = value
        End Set
    End Property
    ''' <summary>
    ''' Read from frmMaterial.MaterialFilePath in BindMaterialSpecification and reused by
    ''' BindMaterial, which therefore has to run after it.
    ''' </summary>
    Private MaterialFilePath As String = ""
    Dim objMaterial As New frmMaterial

#Region " Windows Form Designer generated code "
    Public Sub New()
        InitializeComponent()
        Me.vpStiff.Unlock("YOUR-EYESHOT-SERIAL-NUMBER") ' Replace with your serial number. 
    End Sub

    ''' <summary>
    ''' Marks the dialog as cancelled and closes it without writing any control back into StiffRing.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Cancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the controls into StiffRing and closes the dialog. Lengths go through Unit_Len and
    ''' elevations through Unit_Elev, which turn form text in Units_Form into stored values. If any
    ''' step throws, the catch shows the message and the dialog stays open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        Try
            Dim S As MecaLibrary.Stiffening_Rings.clsStiffener = StiffRing

            S.Country = cbCountry.Text
            S.Shape = cbShape.Text
            S.Size = cbSize.Text
            S.Config = cbConfig.Text
            ' SelectedValue is the MaterialValue text, because BindMaterialSpecification uses that
            ' column as both display and value member. With nothing selected, SelectedValue is
            ' Nothing and ToString throws into the catch below.
            S.Material = cbMaterialSpecification.SelectedValue.ToString()

            S.Flat_Depth = MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(txtFlatDepth.Text, Units_Form, False)
            S.Flat_Thk = MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(txtFlatThk.Text, Units_Form, False)
            S.Shell_Width_Override = chkShellWidthOverride.Checked
            S.Shell_Width_Override_Value = MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(txtShellWidthOverrideValue.Text, Units_Form, False)
            S.InsideOfTheStack = chkInsideOfTheStack.Checked

            ' Only a CUSTOM shape keeps rectangle geometry. It is rebuilt from the dgCustom rows,
            ' and the dimension collection filled alongside it is discarded; any other shape
            ' clears Custom.
            If S.Shape = "CUSTOM" Then
                Dim Dim_Col As New MecaLibrary.Module_Eyeshot.clsLinearDimCollection
                Dim Rect_Col As New MecaLibrary.Module_Rectangle.clsRectangle_Collection
                dgCustom_Rect_And_Dim(Rect_Col, Dim_Col)
                S.Custom = Rect_Col
            Else
                S.Custom = Nothing
            End If

            ' The grid always ends with its blank new row, so a single row whose value reads as
            ' zero means nothing was entered, and the ring's elevations are left as they were.
            If dgElevs.Rows.Count = 1 And Val(dgElevs(0, 0).Value) = 0 Then
                MsgBox("No elevations were entered, and so this stiffening ring is not utilized on the stack anywhere.")
            Else

                ' Old elevations are dropped before the loop, so the grid fully replaces them
                ' rather than adding to them.
                If S.Elevations IsNot Nothing Then S.Elevations.Clear()
                ' Stops at Count - 2 to leave out the trailing new row, which holds no value.
                For n As Integer = 0 To dgElevs.Rows.Count - 2
                    Dim Elev As Double = MecaLibrary.MecaUnits.Unit_Elev.GetValFromForm(CStr(dgElevs(0, n).Value), Units_Form, True)
                    ' A converted elevation below zero lies under the bottom of the stack. The
                    ' message shows the form value of stored zero, and Exit Sub skips Me.Close, so
                    ' the dialog stays open for correction.
                    If Elev < 0 Then
                        MsgBox("Error, an elevation has been entered that is below the bottom of the stack.  Please make sure that there are not any elevations below " & MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(0, Units_Form, True, False))
                        Exit Sub
                    End If
                    If S.Elevations Is Nothing Then S.Elevations = New ArrayList
                    S.Elevations.Add(Elev)
                Next

            End If

            ' Clears only the local alias; the edits remain on StiffRing.
            S = Nothing

            Me.Close()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try
    End Sub

    ''' <summary>
    ''' Fills the controls from StiffRing while UpdFormate is still False, so none of the change
    ''' handlers react, then sets the flag and runs one full UpdFormate_Form to build the lists and
    ''' the drawing.
    ''' </summary>
    Private Sub form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try

            ' The shape catalogue has to be loaded before UpdFormate_Form asks it for country,
            ' shape and size lists.
            StrucShapes.Setup_Shapes(False)

            cbShape.Text = StiffRing.Shape

            cbSize.Text = StiffRing.Size
            cbConfig.Text = StiffRing.Config
            cbCountry.Text = StiffRing.Country

            txtFlatDepth.Text = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(StiffRing.Flat_Depth, Units_Form, False, False)
            txtFlatThk.Text = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(StiffRing.Flat_Thk, Units_Form, False, False)
            chkShellWidthOverride.Checked = StiffRing.Shell_Width_Override
            chkInsideOfTheStack.Checked = StiffRing.InsideOfTheStack
            txtShellWidthOverrideValue.Text = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(StiffRing.Shell_Width_Override_Value, Units_Form, False, False)

            ' The spaces pad the checkbox text so the unit label lands over the override value
            ' box.
            chkShellWidthOverride.Text = "Override Shell Width:         Shell Width " & MecaLibrary.MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form)

            ' Rebuilds the elevation grid from StiffRing.Elevations in the current units.
            dgElevs_UpdFormat()

            ' The column order Desc, Dx, Dy, Xc, Yc is the one Refresh_dgCustom and
            ' dgCustom_Rect_And_Dim index by position (0 to 4), so both must change if it does.
            With dgCustom
                .Columns.Add("Desc", "Description")
                .Columns.Add("Dx", "Dx " & MecaLibrary.MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form))
                .Columns.Add("Dy", "Dy " & MecaLibrary.MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form))
                .Columns.Add("Xc", "Xc " & MecaLibrary.MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form))
                .Columns.Add("Yc", "Yc " & MecaLibrary.MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form))

                .Columns(0).Width = 85
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft


                For col_num As Integer = 1 To 4
                    .Columns(col_num).Width = 55
                    .Columns(col_num).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Columns(col_num).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                Next


            End With

            ' A stored value of "0" is treated as never set and replaced with a default country.
            If cbCountry.Text = "0" Then cbCountry.Text = "American"

            If cbMatl.Text = "0" Then cbMatl.Text = "A-36"

            ' If the stored material cannot be selected, the fallback to "A-36" is tried only when
            ' the combo already has a data source.
            Try
                cbMatl.SelectedValue = StiffRing.Material
            Catch ex As Exception
                If cbMatl.DataSource IsNot Nothing Then cbMatl.SelectedValue = "A-36"

            End Try

            ' Loads the saved custom rectangles into the grid before the first rebuild, which then
            ' reads them back from the grid to draw.
            If cbShape.Text = "CUSTOM" Then Refresh_dgCustom(StiffRing.Custom)

            lblElAdj.Text = "All elevations assume bottom of stack is at " & MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True, False)

            ' Draw_Stiffener puts rectangles on layer 0 (black), and passes 1 to each dimension's
            ' AddToViewport.
            Me.vpStiff.Layers.Add(0, System.Drawing.Color.Black)
            Me.vpStiff.Layers.Add(1, System.Drawing.Color.Blue)

            UpdFormate = True
            UpdFormate_Form()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)

        End Try

    End Sub

    ''' <summary>
    ''' Flat-bar depth and thickness feed the FLAT drawing, so each keystroke redraws it once
    ''' loading has finished.
    ''' </summary>
    Private Sub txtFlatDepth_TextChanged(sender As Object, e As EventArgs) Handles txtFlatDepth.TextChanged
        Try
            If UpdFormate = True Then UpdFormate_Form()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub txtFlatThk_TextChanged(sender As Object, e As EventArgs) Handles txtFlatThk.TextChanged
        Try
            If UpdFormate = True Then UpdFormate_Form()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the elevation grid from the auto ring spacing dialog. The range starts at the top,
    ''' StackHt + Elev_Adj, and runs down to Elev_Adj.
    ''' </summary>
    Private Sub btnAutoRingSpacing_Click(sender As Object, e As EventArgs) Handles btnAutoRingSpacing.Click
        Dim Elev_Sp As Double
        Try
            Dim Elev_LL As Double = StackHt + Elev_Adj
            Dim Elev_UL As Double = Elev_Adj

            ' More than one row means at least one real elevation besides the blank new row, so
            ' the user must agree before it is overwritten.
            If dgElevs.Rows.Count > 1 Then
                If MsgBox("Proceeding will overwrite the elevations which have already been entered, proceed?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
                dgElevs.Rows.Clear()
            End If

            With FormRingSpacing
                ' Elev_Sp is declared above with no value set; the loop below uses Elev_LL,
                ' Elev_UL and Elev_Sp as they stand after this dialog returns.
                .Launch_Form(Elev_LL, Elev_UL, Elev_Sp, Diameters, Thickness, Codes, Units_Form)
            End With
            'Return: Elev_LL,Elev_UL,Elev_Sp,Diameters,Thickness,Codes

            If FormRingSpacing.Cancelled = False Then
                With dgElevs
                    ' Counts downward from the top. For example Elev_LL = 40, Elev_UL = 0 and
                    ' Elev_Sp = 10 add rows 40, 30, 20, 10 and 0, in that order.
                    For n As Double = Elev_LL To Elev_UL Step -(Elev_Sp)
                        .Rows.Add(MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(n, Units_Form, False, False))
                    Next
                End With
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Stores the caller's ring, units, stack geometry and collections in fields, then blocks in
    ''' ShowDialog until the dialog closes. Everything form_Load needs must be set before
    ''' ShowDialog, because loading happens inside that call.
    ''' </summary>
    Public Sub Launch_Form(_Form_Title As String, ByRef _RiserStiffRing As MecaLibrary.Stiffening_Rings.clsStiffener, _StiffSelected As Integer, _ElevAdj As Double, _StackHt As Double, _Units_Form As String, ByRef _Diameters As MecaLibrary.Riser_Diameters.clsDiameter_Collection, ByRef _Thickness As MecaLibrary.Riser_Thickness.clsThickness_Collection, ByRef _Codes As Module_Codes.clsCodes)
        Form_Title = _Form_Title
        StiffSelected = _StiffSelected
        StiffRing = _RiserStiffRing
        Elev_Adj = _ElevAdj
        StackHt = _StackHt
        Units_Form = _Units_Form
        Codes = _Codes
        Diameters = _Diameters
        Thickness = _Thickness
        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Redraws the section from scratch. Each rectangle becomes a region on layer 0, then the
    ''' dimensions are added, then the ring's stored viewport changes get the viewport, and the view
    ''' is zoomed to fit.
    ''' </summary>
    Public Sub Draw_Stiffener(Rect_Collection As MecaLibrary.Module_Rectangle.clsRectangle_Collection, Dim_Collection As MecaLibrary.Module_Eyeshot.clsLinearDimCollection)

        ' Cleared before the Nothing check, so a Nothing collection leaves an empty viewport.
        Me.vpStiff.Entities.Clear()

        If Rect_Collection Is Nothing Then Exit Sub

        Try

            For n As Integer = 0 To Rect_Collection.Count - 1

                Dim R As clsRectangle = Rect_Collection(n)

                ' Rectangles are stored by centre and size, while the region wants its lower-left
                ' corner: Xc = 2, Dx = 4 gives x0 = 0.
                Dim x0 As Double = R.Xc - R.Dx / 2
                Dim y0 As Double = R.Yc - R.Dy / 2

                'Draw Stiffener
                If R.Dx > 0 And R.Dy > 0 Then
                    ' A rectangle with zero or negative width or height is skipped rather than
                    ' drawn.
                    Dim Reg As New devDept.Eyeshot.Entities.RectangularRegion(x0, y0, R.Dx, R.Dy, 0, False)
                    vpStiff.Entities.Add(Reg, 0)
                End If
            Next

            If Dim_Collection IsNot Nothing Then
                For m As Integer = 0 To Dim_Collection.Count - 1
                    Dim D As MecaLibrary.Module_Eyeshot.clsLinearDim = Dim_Collection(m)
                    D.AddToViewport(Me.vpStiff, Units_Form, 1)
                Next
            End If

            ' Runs after all entities are added, so whatever chg_Viewport applies to vpStiff works
            ' on the freshly drawn entities; btnResetGraphics empties this collection to drop the
            ' user's edits.
            Dim TempChg As MecaLibrary.Module_Eyeshot.clsEntityChange_Collection = StiffRing.chg_Viewport
            With TempChg
                .Set_Viewport(vpStiff)
            End With

            vpStiff.ZoomFit()
            vpStiff.Invalidate()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds every dependent control from the current selections and redraws. Each list is
    ''' refilled and the previous choice is kept only if it is still in the new list, otherwise the
    ''' first entry is picked. A change to one level therefore flows down through all the later
    ''' ones. Errors are rethrown to the calling handler, which shows them.
    ''' </summary>
    Private Sub UpdFormate_Form()
        ' Cleared first so the Items.Clear and Text changes below do not re-enter this method
        ' through the change handlers.
        UpdFormate = False
        Try

            Dim Ctry_Str As String = cbCountry.Text
            Dim Shp_Str As String = cbShape.Text
            Dim Size_Str As String = cbSize.Text
            Dim Config_Str As String = cbConfig.Text
            Dim Matl_Str As String = cbMatl.Text

            Dim chkShellWidthOverride_int As Integer = CInt(chkShellWidthOverride.Checked)
            ' CDbl throws on blank or non-numeric override text, so that case aborts the whole
            ' rebuild.
            Dim txtShellWidthOverrideValue_dbl As Double = CDbl(txtShellWidthOverrideValue.Text)

            Dim RiserStiff As New MecaLibrary.Stiffening_Rings.clsRiserStiffeningRing
            Dim In_List As Boolean
            Dim List As ArrayList

            '=================Updating Country====================

            List = StrucShapes.Country_List(False)

            ' Keeps the country the user had if it is still offered; otherwise the first country
            ' in the catalogue list is picked.
            cbCountry.Items.Clear()
            For n As Integer = 0 To List.Count - 1
                cbCountry.Items.Add(List(n))
            Next

            'test if shape is available for that country
            In_List = False
            For n As Integer = 0 To List.Count - 1
                If Ctry_Str = List(n) Then
                    In_List = True
                    Exit For
                End If
            Next
            If In_List Then
                cbCountry.Text = Ctry_Str
            Else
                ' List(0) assumes the list has at least one entry; an empty list throws here.
                cbCountry.Text = CStr(List(0))
            End If

            Ctry_Str = cbCountry.Text

            '===================Updating Shape===========================
            List = StrucShapes.Shape_List(Ctry_Str)
            ' FLAT is looked up in the American shape list, since the country is forced to "Not
            ' Applicable" below and that value would not give a list containing FLAT.
            If Shp_Str = "FLAT" Then List = StrucShapes.Shape_List("American")

            cbShape.Items.Clear()
            For n As Integer = 0 To List.Count - 1
                cbShape.Items.Add(List(n))
            Next

            In_List = False
            For n As Integer = 0 To List.Count - 1
                If List(n) = Shp_Str Then
                    In_List = True
                End If
            Next
            If In_List Then
                cbShape.Text = Shp_Str
            Else
                cbShape.Text = CStr(List(0))
            End If

            Shp_Str = cbShape.Text

            ' FLAT and CUSTOM are not catalogue sections, so the country is fixed to "Not
            ' Applicable" and the combo is locked.
            If Shp_Str = "FLAT" Or Shp_Str = "CUSTOM" Then
                Ctry_Str = "Not Applicable"
                cbCountry.Text = Ctry_Str
                cbCountry.Enabled = False
            Else
                cbCountry.Enabled = True
            End If

            ' The size list depends on both country and shape, so it is rebuilt after both have
            ' settled.
            List = StrucShapes.Size_List(Ctry_Str, Shp_Str)

            cbSize.Items.Clear()
            For n As Integer = 0 To List.Count - 1
                cbSize.Items.Add(List(n))
            Next

            ' The old size survives only if the catalogue has that member for the current country
            ' and shape. FLAT and CUSTOM keep whatever text they had, and other shapes fall back
            ' to the first size.
            If StrucShapes.Database.FindMember(Ctry_Str, Shp_Str, Size_Str) Then
                cbSize.Text = Size_Str
            Else
                If Shp_Str = "FLAT" Or Shp_Str = "CUSTOM" Then
                    'Do nothing
                Else
                    cbSize.Text = CStr(List(0))
                End If

            End If

            'Grey out Size combobox if Flat
            If Shp_Str = "FLAT" Then
                cbSize.Enabled = False
            Else
                cbSize.Enabled = True
            End If

            Size_Str = cbSize.Text

            ' The section's D and Bf are read only to choose between equal and unequal angle
            ' configurations below.
            Dim Sh As MecaLibrary.Meca_StrucShapes.clsStrucShape = StrucShapes.StrucShape(Ctry_Str, Size_Str, 0, 0)

            Dim sh_D As Double = Sh.D
            Dim sh_Bf As Double = Sh.Bf

            'set drop down style for custom
            If cbShape.Text = "CUSTOM" Then
                ' Simple style lets CUSTOM take free text in the size combo; catalogue shapes are
                ' limited to list entries.
                cbSize.DropDownStyle = ComboBoxStyle.Simple
            Else
                cbSize.DropDownStyle = ComboBoxStyle.DropDownList
            End If

            ' Makes the list selection agree with the chosen size text, or falls back to the first
            ' item when the list has any.
            If MecaLibrary.MecaFunctions.IsComboListValidValue(cbSize, Size_Str) Then
                cbSize.SelectedItem = Size_Str
            Else
                If cbSize.Items.Count > 0 Then cbSize.SelectedIndex = 0
            End If

            '============Updating Configurations=======================

            Dim List_Config As New ArrayList
            cbConfig.Enabled = True

            If Shp_Str = "ANGLE" Then
                ' Equal legs (for example D = 4, Bf = 4) offer only leg inward or outward; unequal
                ' legs (for example D = 6, Bf = 4) add the long or short leg choice, four options
                ' in all.
                If sh_D = sh_Bf Then
                    List_Config.Add("Equal Angle w/ Leg Inward")
                    List_Config.Add("Equal Angle w/ Leg Outward")
                Else
                    List_Config.Add("Unequal Angle w/ Long Leg Inward")
                    List_Config.Add("Unequal Angle w/ Long Leg Outward")
                    List_Config.Add("Unequal Angle w/ Short Leg Inward")
                    List_Config.Add("Unequal Angle w/ Short Leg Outward")
                End If
            ElseIf Shp_Str = "CHANNEL" Then
                List_Config.Add("Channel Rolled the Hard Way")
                List_Config.Add("Channel Rolled Easy Way with Flanges Inward")
                List_Config.Add("Channel Rolled Easy Way with Flanges Outward")
            ElseIf Shp_Str = "IBEAM" Then
                List_Config.Add("IBeam Rolled the Hard Way")
                List_Config.Add("Ibeam Rolled the Easy way")
            ElseIf Shp_Str = "TEE" Then
                List_Config.Add("Tee with the Web Directed Inward")
                List_Config.Add("Tee with the Web Directed Outward")
            ElseIf Shp_Str = "FLAT" Then
                cbConfig.Enabled = False
            End If

            cbConfig.Items.Clear()

            ' FLAT and CUSTOM get an empty configuration list and keep their existing text.
            If Shp_Str = "FLAT" Or Shp_Str = "CUSTOM" Then
                'Do nothing
            Else

                For n As Integer = 0 To List_Config.Count - 1
                    cbConfig.Items.Add(List_Config(n))
                Next

                'Test that config
                In_List = False
                For n As Integer = 0 To List_Config.Count - 1
                    If List_Config(n) = Config_Str Then
                        In_List = True
                        Exit For
                    End If
                Next

                If In_List Then
                    cbConfig.Text = Config_Str
                Else
                    ' A configuration not valid for the new shape is replaced by the first one for
                    ' that shape.
                    cbConfig.Text = CStr(List_Config(0))
                End If

            End If

            'set drop down style for custom
            If cbShape.Text = "CUSTOM" Then
                cbConfig.DropDownStyle = ComboBoxStyle.Simple
            Else
                cbConfig.DropDownStyle = ComboBoxStyle.DropDownList
            End If

            'getting the material data updated

            BindMaterialSpecification()
            ' Both material combos are rebound from the XML file on every rebuild. Binding resets
            ' their text to a prompt, so the previous cbMatl text is restored right after.
            BindMaterial()
            cbMatl.Text = Matl_Str

            ' Puts the ring's stored specification back, because binding left the combo with no
            ' selection.
            If StiffRing.Material IsNot Nothing Then cbMaterialSpecification.SelectedValue = StiffRing.Material

            If UCase$(Units_Form) = "ENGLISH" Then
                lblFlatDepth.Text = "Flat Bar:  Depth (in)"
                lblFlatThk.Text = "Thickness (in)"

            Else
                lblFlatDepth.Text = "Flat Bar:  Depth (mm)"
                lblFlatThk.Text = "Thickness (mm)"
            End If

            ' The depth and thickness boxes apply only to a flat bar, so they are enabled for FLAT
            ' alone.
            If Shp_Str = "FLAT" Then
                lblFlatDepth.Enabled = True
                lblFlatThk.Enabled = True
                txtFlatDepth.Enabled = True
                txtFlatThk.Enabled = True
            Else
                lblFlatDepth.Enabled = False
                lblFlatThk.Enabled = False
                txtFlatDepth.Enabled = False
                txtFlatThk.Enabled = False
            End If

            If Shp_Str = "CUSTOM" Then
                dgCustom.Enabled = True
            Else
                dgCustom.Enabled = False
            End If

            '================== Drawing Positive End =====================

            Ctry_Str = cbCountry.Text
            ' Reread from the controls, since the rebuild above may have replaced any of the
            ' earlier choices.
            Shp_Str = cbShape.Text
            Config_Str = cbConfig.Text
            Size_Str = cbSize.Text

            Dim Rect_Col As New clsRectangle_Collection
            Dim Dim_Col As New MecaLibrary.Module_Eyeshot.clsLinearDimCollection

            If Shp_Str = "FLAT" Then

                Dim Dx As Double = MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(txtFlatDepth.Text, Units_Form, False)
                Dim Dy As Double = MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(txtFlatThk.Text, Units_Form, False)

                ' A flat bar is one rectangle Dx wide and Dy high, centred at (Dx / 2, 0), so it
                ' spans x from 0 to Dx and y from -Dy / 2 to Dy / 2.
                Rect_Col.AddRect("Flat", Dx, Dy, Dx / 2, 0, 0, True)

                ' Text height scales with depth: 0.25 × (2 × Dx) / 5 = 0.1 × Dx, so a 4-unit-deep
                ' bar gets 0.4-unit text.
                Dim Rad_Dim As Double = 2 * Dx
                Dim Txt_Ht As Single = CSng(0.25 * (Rad_Dim / 5))

                Dim Dim_Horiz As New MecaLibrary.Module_Eyeshot.clsLinearDim
                Dim Dim_Vert As New MecaLibrary.Module_Eyeshot.clsLinearDim

                ' Width dimension across the top edge, from (0, Dy/2) to (Dx, Dy/2), with its text
                ' placed at (Dx/2, Dx/4).
                Dim_Horiz.SetAll(devDept.Geometry.Plane.XY, New devDept.Geometry.Point3D(0, Dy / 2), New devDept.Geometry.Point3D(Dx, Dy / 2), New devDept.Geometry.Point3D(Dx / 2, Dx / 4), MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(Math.Abs(Dx), Units_Form, True, False), 0, Txt_Ht)
                ' Thickness dimension down the right edge at x = Dx, with its text pushed out to x
                ' = 1.25 × Dx.
                Dim_Vert.SetAll(devDept.Geometry.Plane.XY, New devDept.Geometry.Point3D(Dx, Dy / 2), New devDept.Geometry.Point3D(Dx, -Dy / 2), New devDept.Geometry.Point3D(1.25 * Dx, Dx / 4), MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(Math.Abs(Dy), Units_Form, True, False), 0, Txt_Ht)

                Dim_Col.Add(Dim_Horiz)
                Dim_Col.Add(Dim_Vert)

            ElseIf Shp_Str = "CUSTOM" Then
                ' The custom section is whatever the dgCustom rows describe.
                dgCustom_Rect_And_Dim(Rect_Col, Dim_Col)
            Else

                ' Catalogue shapes are laid out by building a throwaway stiffener from the current
                ' selections and letting a riser stiffening ring produce its rectangles and
                ' dimensions in form units.
                Dim Temp_Ring As New MecaLibrary.Stiffening_Rings.clsStiffener
                Temp_Ring.SetAll(Ctry_Str, Shp_Str, Config_Str, Size_Str, Matl_Str, Nothing, False, 0, False)

                RiserStiff.SetAll(0, Temp_Ring, 36, 0.25, "")

                RiserStiff.Setup_Rectangles(False, Units_Form)

            End If

            ' The grid is refilled with whatever rectangles were drawn, so catalogue shapes show
            ' their parts as read-only rows. UpdFormate is still False here, so the refill does
            ' not fire a redraw through CellValueChanged.
            If Shp_Str = "FLAT" Or Shp_Str = "CUSTOM" Then
                Draw_Stiffener(Rect_Col, Dim_Col)
                Refresh_dgCustom(Rect_Col)
            Else
                Draw_Stiffener(RiserStiff.Rectangles, RiserStiff.Dim_Collection)
                Refresh_dgCustom(RiserStiff.Rectangles)
            End If

            'Updating Gray Out of Shell Width Value
            If chkShellWidthOverride.Checked = True Then
                txtShellWidthOverrideValue.Enabled = True
            Else
                txtShellWidthOverrideValue.Enabled = False
            End If

            ' Change handlers are re-armed only once the rebuild has completed.
            UpdFormate = True

        Catch ex As Exception
            Throw ex

        End Try
    End Sub

    ''' <summary>
    ''' Recreates the single elevation column with a unit label and loads the ring's elevations as
    ''' form text. Each row is a string, so dgv_SortCompare parses them back for numeric sorting.
    ''' </summary>
    Private Sub dgElevs_UpdFormat()

        Try
            With dgElevs
                .Columns.Clear()

                .Columns.Add("ELEV", "Elevation " & MecaLibrary.MecaUnits.Unit_Elev.UnitParenthesisStr(Units_Form))
                .Rows.Clear()

                If Not StiffRing.Elevations Is Nothing Then
                    ' Only the list returned by ArrayListElevNonZero is shown, not
                    ' StiffRing.Elevations directly.
                    Dim Arr As ArrayList = MecaLibrary.MecaFunctions.ArrayListElevNonZero(StiffRing.Elevations, 0)
                    For n As Integer = 0 To Arr.Count - 1
                        .Rows.Add(MecaLibrary.MecaUnits.Unit_Elev.SendStrToForm(Val(Arr(n)), Units_Form, False, True))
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
    ''' Bind Material Specification into dropdown
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BindMaterialSpecification()
        Try
            ' When the material file is missing, SyncMaterials is run on a new frmMaterial before
            ' the file is read.
            MaterialFilePath = frmMaterial.MaterialFilePath
            If Not System.IO.File.Exists(MaterialFilePath) Then
                objMaterial = New frmMaterial()
                objMaterial.SyncMaterials()
            End If


            ' The MaterialSpecification table is copied out of the DataSet, and the combo is bound
            ' to the default view of a further copy.
            dsXML = New DataSet
            dsXML.ReadXml(MaterialFilePath)
            dtMaterial = dsXML.Tables("MaterialSpecification").Copy

            dtMaterial.DefaultView.RowFilter = Nothing

            cbMaterialSpecification.DataSource = Nothing
            dtMaterial.DefaultView.Sort = "MaterialValue ASC"
            cbMaterialSpecification.DataSource = dtMaterial.Copy.DefaultView
            cbMaterialSpecification.DisplayMember = "MaterialValue"
            ' Value and display are both MaterialValue, so SelectedValue is the specification text
            ' stored on the ring.
            cbMaterialSpecification.ValueMember = "MaterialValue"

            ' Leaves nothing selected and shows a prompt; callers that want a value must select it
            ' afterwards, as UpdFormate_Form does.
            cbMaterialSpecification.SelectedIndex = -1
            cbMaterialSpecification.Text = "Select Material Specification"
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Bind Material Dropdown
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BindMaterial()
        Try
            ' Reads the same XML file as BindMaterialSpecification, using the path that call set.
            dsXML = New DataSet
            dsXML.ReadXml(MaterialFilePath)
            dtMaterial = dsXML.Tables("MaterialSpecification").Copy

            dtMaterial.DefaultView.RowFilter = Nothing

            cbMatl.DataSource = Nothing
            dtMaterial.DefaultView.Sort = "MaterialValue ASC"
            cbMatl.DataSource = dtMaterial.Copy.DefaultView
            cbMatl.DisplayMember = "MaterialValue"
            ' Unlike the specification combo, SelectedValue here is the MaterialSpecification_Id
            ' column, while the text shown is MaterialValue.
            cbMatl.ValueMember = "MaterialSpecification_Id"

            cbMatl.SelectedIndex = -1
            cbMatl.Text = "Select Material Specification"
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' These combo and checkbox handlers all re-run the full rebuild, and only after loading has
    ''' armed UpdFormate.
    ''' </summary>
    Private Sub cbCountry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCountry.SelectedIndexChanged
        Try
            If UpdFormate = True Then UpdFormate_Form()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub cbShape_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbShape.SelectedIndexChanged
        Try
            If UpdFormate = True Then
                ' Switching to CUSTOM empties the grid first, so the rebuild starts from no
                ' rectangles instead of the rows left by the previous shape.
                If cbShape.Text = "CUSTOM" Then dgCustom.Rows.Clear()
                UpdFormate_Form()
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub cbSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSize.SelectedIndexChanged
        Try
            If UpdFormate = True Then UpdFormate_Form()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub cbConfig_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbConfig.SelectedIndexChanged
        Try
            If UpdFormate = True Then UpdFormate_Form()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub cbMatl_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMatl.SelectedIndexChanged
        Try
            If UpdFormate = True Then UpdFormate_Form()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub chkShellWidthOverride_CheckedChanged(sender As Object, e As EventArgs) Handles chkShellWidthOverride.CheckedChanged
        Try
            If UpdFormate = True Then UpdFormate_Form()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Writes each rectangle as a grid row in form units, in the Desc, Dx, Dy, Xc, Yc column order
    ''' set up in form_Load.
    ''' </summary>
    Private Sub Refresh_dgCustom(Rect_Collection As MecaLibrary.Module_Rectangle.clsRectangle_Collection)
        Try

            With dgCustom
                ' Nothing leaves the grid untouched; an empty collection clears it.
                If Rect_Collection Is Nothing Then
                Else
                    .Rows.Clear()
                    For n As Integer = 0 To Rect_Collection.Count - 1
                        Dim Desc As String = Rect_Collection(n).Desc
                        Dim R As MecaLibrary.Module_Rectangle.clsRectangle = Rect_Collection(n)

                        .Rows.Add()
                        .Item(0, n).Value = Desc
                        .Item(1, n).Value = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(R.Dx, Units_Form, False, False)
                        .Item(2, n).Value = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(R.Dy, Units_Form, False, False)
                        .Item(3, n).Value = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(R.Xc, Units_Form, False, False)
                        .Item(4, n).Value = MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(R.Yc, Units_Form, False, False)

                    Next

                End If
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Reads the dgCustom rows into rectangles plus a width and a height dimension for each, adding
    ''' them to the caller's collections. A first pass finds the overall extent, which sets the text
    ''' size and dimension offsets; a second pass builds the entities.
    ''' </summary>
    Private Sub dgCustom_Rect_And_Dim(ByRef Rect_Col As clsRectangle_Collection, ByRef Dim_Col As MecaLibrary.Module_Eyeshot.clsLinearDimCollection)
        'Added this subroutine to take the Datagrid values, and turn then into Custom Dimensions to be used on the Drawing

        Dim Txt_Ht As Single
        ' The bounds start at zero, so the origin is always inside the extent.
        Dim Xmax As Double = 0
        Dim Ymax As Double = 0
        Dim Xmin As Double = 0
        Dim Ymin As Double = 0

        Try
            With dgCustom

                ' Each row extends the extent by its own box: centre ± half size.
                For n As Integer = 0 To .Rows.Count - 1
                    Dim Dx As Double = MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(CStr(.Item(1, n).Value), Units_Form, False)
                    Dim Dy As Double = MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(CStr(.Item(2, n).Value), Units_Form, False)
                    Dim Xc As Double = MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(CStr(.Item(3, n).Value), Units_Form, False)
                    Dim Yc As Double = MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(CStr(.Item(4, n).Value), Units_Form, False)
                    Dim TestXmax As Double = Xc + Dx / 2
                    Dim TestYmax As Double = Yc + Dy / 2
                    Dim TestXmin As Double = Xc - Dx / 2
                    Dim TestYmin As Double = Yc - Dy / 2
                    If TestXmax > Xmax Then Xmax = TestXmax
                    If TestYmax > Ymax Then Ymax = TestYmax
                    If TestXmin < Xmin Then Xmin = TestXmin
                    If TestYmin < Ymin Then Ymin = TestYmin

                Next

                Dim Dx_Tot As Double = Math.Abs(Xmax - Xmin)
                Dim Dy_Tot As Double = Math.Abs(Ymax - Ymin)
                ' With one row Dx = 2, Dy = 1, Xc = 3, Yc = 0, the extent is x 0 to 4 and y -0.5
                ' to 0.5, so Dx_Tot = 4, Dy_Tot = 1 and Txt_Ht = 0.25 × 4 / 5 = 0.2.
                Txt_Ht = CSng(0.25 * (Math.Max(Dx_Tot, Dy_Tot) / 5))

                For n As Integer = 0 To .Rows.Count - 1
                    Dim name As String = CStr(.Item(0, n).Value)
                    Dim Dx As Double = MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(CStr(.Item(1, n).Value), Units_Form, False)
                    Dim Dy As Double = MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(CStr(.Item(2, n).Value), Units_Form, False)
                    Dim Xc As Double = MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(CStr(.Item(3, n).Value), Units_Form, False)
                    Dim Yc As Double = MecaLibrary.MecaUnits.Unit_Len.GetValFromForm(CStr(.Item(4, n).Value), Units_Form, False)
                    ' Rows without a positive width and height, such as blank rows, give no
                    ' rectangle and no dimensions, though they still counted toward the extent
                    ' above.
                    If Dx > 0 And Dy > 0 Then
                        Rect_Col.AddRect(name, Dx, Dy, Xc, Yc, 0, True)
                        Dim Dx_Horiz As New MecaLibrary.Module_Eyeshot.clsLinearDim
                        Dim Dy_Vert As New MecaLibrary.Module_Eyeshot.clsLinearDim
                        ' Width dimension along the rectangle's top edge, with its text raised by
                        ' a quarter of the total height above that edge.
                        Dx_Horiz.SetAll(devDept.Geometry.Plane.XY, New devDept.Geometry.Point3D(Xc - Dx / 2, Yc + Dy / 2), New devDept.Geometry.Point3D(Xc + Dx / 2, Yc + Dy / 2), New devDept.Geometry.Point3D(Xc, Yc + Dy / 2 + Dy_Tot / 4), MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(Math.Abs(Dx), Units_Form, True, False), 0, Txt_Ht)
                        ' Height dimension along the left edge, with its text moved left by a
                        ' quarter of the total width.
                        Dy_Vert.SetAll(devDept.Geometry.Plane.XY, New devDept.Geometry.Point3D(Xc - Dx / 2, Yc - Dy / 2), New devDept.Geometry.Point3D(Xc - Dx / 2, Yc + Dy / 2), New devDept.Geometry.Point3D(Xc - Dx / 2 - Dx_Tot / 4, Yc), MecaLibrary.MecaUnits.Unit_Len.SendStrToForm(Math.Abs(Dy), Units_Form, True, False), 0, Txt_Ht)
                        Dim_Col.Add(Dy_Vert) 'Adding in reverse order because it will be drawn upside down
                        Dim_Col.Add(Dx_Horiz)
                    End If

                Next

            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    'Handling the Custom values to draw the different custom rectangles
    Private Sub dgCustom_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)

        Try
            Dim Dim_Col As New MecaLibrary.Module_Eyeshot.clsLinearDimCollection
            Dim Rect_Col As New MecaLibrary.Module_Rectangle.clsRectangle_Collection
            dgCustom_Rect_And_Dim(Rect_Col, Dim_Col)
            Draw_Stiffener(Rect_Col, Dim_Col)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Redraws the custom section while the user edits the grid. UpdFormate stays False during
    ''' loading and rebuilds, so grid fills done by the code do not redraw here.
    ''' </summary>
    Private Sub dgCustom_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgCustom.CellValueChanged
        Try
            If UpdFormate Then
                Dim Dim_Col As New MecaLibrary.Module_Eyeshot.clsLinearDimCollection
                Dim Rect_Col As New MecaLibrary.Module_Rectangle.clsRectangle_Collection
                dgCustom_Rect_And_Dim(Rect_Col, Dim_Col)
                Draw_Stiffener(Rect_Col, Dim_Col)

            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Renders the viewport into PictureBox1 as a bitmap, shows the picture box for the print, asks
    ''' for page setup and prints the form through PrintForm1, then hides the picture box again.
    ''' </summary>
    Private Sub btnPrintForm_Click(sender As Object, e As EventArgs) Handles btnPrintForm.Click

        Try

            Dim picturebounds As Rectangle = New Rectangle(Me.PictureBox1.Location.X, Me.PictureBox1.Location.Y, Me.PictureBox1.Size.Width, Me.PictureBox1.Size.Height)
            Dim vpsize As System.Drawing.Size = Me.vpStiff.Size
            ' Renders at twice the picture box size, so a 300 × 200 box gets a 600 × 400 bitmap,
            ' which the Stretch layout then scales down.
            Dim renderingSize As Size = New Size(picturebounds.Width * 2, picturebounds.Height * 2)

            ' Entities are regenerated and interface elements compiled before rendering, so the
            ' bitmap reflects the current drawing.
            Me.vpStiff.Entities.Regen(Nothing)
            Me.vpStiff.CompileUserInterfaceElements()
            Dim toBmp As Bitmap = Me.vpStiff.RenderToBitmap(renderingSize, False, True)

            PictureBox1.BackgroundImageLayout = ImageLayout.Stretch
            Me.PictureBox1.BackgroundImage = toBmp

            PictureBox1.Visible = True


            Dim PSDialog As New PageSetupDialog
            PSDialog.PrinterSettings = New Printing.PrinterSettings
            PSDialog.PageSettings = New Printing.PageSettings
            ' Page setup starts from fresh printer and page settings in landscape.
            PSDialog.PageSettings.Landscape = True


            ' Printer settings and margins are copied only when the user accepts and the printer
            ' is valid; otherwise PrintForm1 keeps the settings it already had, and Print still
            ' runs.
            If PSDialog.ShowDialog() = DialogResult.OK Then
                If PSDialog.PrinterSettings.IsValid Then
                    Me.PrintForm1.PrinterSettings = PSDialog.PrinterSettings
                    Me.PrintForm1.PrinterSettings.DefaultPageSettings.Margins =
                        New Printing.Margins(PSDialog.PageSettings.Margins.Left,
                                             PSDialog.PageSettings.Margins.Right,
                                             PSDialog.PageSettings.Margins.Top,
                                             PSDialog.PageSettings.Margins.Bottom)
                End If
            End If

            PrintForm1.Print()

            PictureBox1.Visible = False

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    'reserve print event
    Private Sub pdForm_PrintPage(sender As Object, e As PrintPageEventArgs) Handles pdocForm.PrintPage
        e.Graphics.DrawImage(formImage, 100, 100)
    End Sub

    'Copy form image into a bitmap for the printer
    Private Sub GetFormImage()
        Try
            Dim formGraphics As Graphics = Me.CreateGraphics()
            formImage = New Bitmap(Me.Size.Width, Me.Size.Height, formGraphics)
            Dim memoryGraphics As Graphics = Graphics.FromImage(formImage)
            Dim dc1 As IntPtr = formGraphics.GetHdc()
            Dim dc2 As IntPtr = memoryGraphics.GetHdc()

            Dim titlebarandborderwidth As Integer = Me.Width - Me.ClientRectangle.Width
            Dim titlebarandborderheight As Integer = Me.Height - Me.ClientRectangle.Height
            Dim borderwidth As Integer = (titlebarandborderwidth \ 2)
            Dim titlebarheight As Integer = titlebarandborderheight - borderwidth

            BitBlt(dc2, 0, 0, ClientRectangle.Width + titlebarandborderwidth, ClientRectangle.Height + titlebarandborderheight, dc1, -borderwidth, -titlebarheight, 13369376)
            formGraphics.ReleaseHdc(dc1)
            memoryGraphics.ReleaseHdc(dc2)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private formImage As Bitmap

    Private Declare Function BitBlt Lib "gdi32.dll" (ByVal hdcDest As IntPtr, ByVal nXDest As Integer, ByVal nYDest As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hdcSrc As IntPtr, ByVal nXSrc As Integer, ByVal nYSrc As Integer, ByVal dwRop As Integer) As Long

    ''' <summary>
    ''' Viewport_ChangeText and Viewport_Delete act on this index, and the code treats -1 as no
    ''' entity.
    ''' </summary>
    Friend entityindex As Integer  'store the entityindex of the entity that we modify later

    Private Sub vpStiff_MouseDown(sender As Object, e As MouseEventArgs)
        Try
            ' Records the entity under the cursor at press time, so the later double-click or
            ' context menu acts on it.
            Me.entityindex = Me.vpStiff.GetEntityUnderMouseCursor(e.Location, True)
            Dim labelarray As Integer() = vpStiff.GetAllLabelsUnderMouseCursor(e.Location, True)
            If Me.entityindex >= 0 Then
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Private Sub vpStiff_MouseMove(sender As Object, e As MouseEventArgs)
        Try

            If Me.entityindex <> -1 AndAlso e.Button = Windows.Forms.MouseButtons.Left Then

            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Private Sub vPStiff_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            ' Only a left double-click with an entity recorded opens the text change.
            If Me.entityindex <> -1 AndAlso e.Button = Windows.Forms.MouseButtons.Left Then
                Viewport_ChangeText()
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Changes go through the ring's chg_Viewport collection, not the viewport itself, so they are
    ''' stored with the ring and reapplied by Draw_Stiffener on every redraw.
    ''' </summary>
    Public Sub Viewport_ChangeText()
        Try

            Dim TempChg As MecaLibrary.Module_Eyeshot.clsEntityChange_Collection = StiffRing.chg_Viewport
            With TempChg
                .Change_Text(entityindex)
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletion is recorded in chg_Viewport like text changes, so it survives redraws until
    ''' btnResetGraphics clears the collection.
    ''' </summary>
    Public Sub Viewport_Delete()
        Try

            Dim TempChg As MecaLibrary.Module_Eyeshot.clsEntityChange_Collection = StiffRing.chg_Viewport
            With TempChg
                .Delete(entityindex)
            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' A second Load handler; it only attaches the viewport's right-click menu.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            AddContextMenu()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    Private Sub AddContextMenu()
        Try
            Dim modelContextMenu As New ContextMenu()
            Dim menuItemDel As New MenuItem("Delete")
            ' The lambdas drop the sender and event arguments, since both actions work on the
            ' stored entityindex.
            AddHandler menuItemDel.Click, Sub() menuItemDel_Click()
            Dim menuItemChg As New MenuItem("Change Text")
            AddHandler menuItemChg.Click, Sub() menuItemChg_Click()
            modelContextMenu.MenuItems.Add(menuItemDel)
            modelContextMenu.MenuItems.Add(menuItemChg)
            vpStiff.ContextMenu = modelContextMenu
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub menuItemDel_Click()
        Viewport_Delete()
    End Sub
    Private Sub menuItemChg_Click()
        Viewport_ChangeText()
    End Sub
    Private Sub menuItemLdr_Click()

    End Sub
    ''' <summary>
    ''' Clears the ring's stored viewport edits and redraws the section from its current selections.
    ''' Only Yes does this; No and Cancel both leave the edits in place.
    ''' </summary>
    Private Sub btnResetGraphics_Click(sender As Object, e As EventArgs) Handles btnResetGraphics.Click
        Try
            Dim Resp As Integer = CInt(MessageBox.Show("If you proceed any changes you have made will be lost, such as deleting dimension, changing text or relocating dimension lines.  Do you want to proceed?  (Yes to erase changes, and No to leave changes as-is)", "Proceed?", MessageBoxButtons.YesNoCancel))

            Select Case Resp
                Case DialogResult.Yes
                    StiffRing.chg_Viewport.Clear()
                    ' Called directly rather than through the UpdFormate check, so the redraw runs
                    ' even while the flag is off.
                    UpdFormate_Form()
                Case Else
                    Exit Sub
            End Select
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the material database editor modally. The material combos are not rebound here; they
    ''' show its changes the next time UpdFormate_Form rebinds them.
    ''' </summary>
    Private Sub btnMaterialDatabase_Click(sender As Object, e As EventArgs) Handles btnMaterialDatabase.Click
        Try
            Dim frmMaterial As New frmMaterial
            frmMaterial.ShowDialog()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Sorts the elevation column by numeric value instead of by text, which would put "9.5" after
    ''' "10"; parsed as numbers, 10 &gt; 9.5 gives SortResult 1. Any cell text that does not parse
    ''' as a Double throws here.
    ''' </summary>
    Private Sub dgv_SortCompare(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewSortCompareEventArgs) Handles dgElevs.SortCompare
        ' Treat all columns but the first one with the base method
        If (e.Column.Index > 0) Then
            Return
        End If
        ' Compare numbers
        If Double.Parse(e.CellValue1.ToString()) > Double.Parse(e.CellValue2.ToString()) Then
            e.SortResult = 1
        ElseIf Double.Parse(e.CellValue1.ToString()) < Double.Parse(e.CellValue2.ToString()) Then
            e.SortResult = -1
        Else
            e.SortResult = 0

        End If

        ' Mark as handled
        e.Handled = True

    End Sub

    Private Sub dgElevs_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgElevs.ColumnHeaderMouseClick
        ' The column was created as "ELEV"; DataGridView looks columns up by name without regard
        ' to case, so "Elev" finds it. Clicking a header always sorts descending, with the highest
        ' elevation at the top.
        dgElevs.Columns("Elev").ValueType = GetType(Decimal)
        dgElevs.Sort(dgElevs.Columns("Elev"), System.ComponentModel.ListSortDirection.Descending)
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        Try
            Dim isDeleted As Boolean = False
            ' Row deletion applies only while the shape is CUSTOM; for other shapes the menu item
            ' does nothing.
            If cbShape.Text = "CUSTOM" Then
                If dgCustom.SelectedRows.Count > 0 Then
                    Dim rws As DataGridViewSelectedRowCollection
                    rws = dgCustom.SelectedRows
                    For Cnt As Integer = 0 To dgCustom.SelectedRows.Count - 1
                        'Disallow to remove row until last empty row
                        If rws(Cnt).IsNewRow = False Then
                            ' The uncommitted new row is skipped because the grid does not allow
                            ' it to be removed.
                            dgCustom.Rows.Remove(rws(Cnt))
                            isDeleted = True
                        End If
                    Next
                    If isDeleted = True Then
                        MessageBox.Show("Custom data deleted successfully.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
                    End If
                Else
                    MessageBox.Show("Please select a custome value to delete.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
End Class
