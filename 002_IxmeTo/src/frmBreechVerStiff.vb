' Dialog for editing a breech opening's vertical stiffener: the structural shape, size,
' configuration, material, flat-bar or custom rectangle geometry, shell-width override and how far
' the stiffener extends around the opening. Launch_Form stores the caller's breech data, unit
' system and design collections and then shows the form modally. The Load handler copies the
' stored stiffener into the controls, builds the custom grid's columns and runs UpdFormate_Form
' once. UpdFormate_Form rebuilds every dependent list, label and preview from the current
' selections, and each control's change handler calls it again. btnOK_Click converts the control
' values back from form units into the breech's stiffener.
Imports System.IO
Imports MecaLibrary
Imports MecaLibrary.Meca_StrucShapes
Imports MecaLibrary.Riser_Diameters
Imports MecaLibrary.Riser_Thickness
Imports MecaLibrary.Stiffening_Rings
Imports MecaLibrary.Module_Rectangle
Imports MecaLibrary.Module_Eyeshot
Imports devDept.Geometry

Public Class frmBreechVerStiff

    Public Form_Title As String
    ''' <summary>
    ''' Index of the breech being edited; it is stored by Launch_Form and not otherwise read here.
    ''' </summary>
    Public breechSelected As Integer
    Public Elev_Min As Double = 0
    Public Elev_Max As Double = 0
    ''' <summary>
    ''' Elevation offset shown in the elevation note and added to StackHt when the ring-spacing form
    ''' is launched.
    ''' </summary>
    Public Elev_Adj As Double

    ''' <summary>
    ''' Unit system name ("ENGLISH" selects inch labels, anything else selects millimetre labels),
    ''' passed to every length conversion.
    ''' </summary>
    Private Units_Form As String

    ''' <summary>
    ''' Replaced by the caller's object in Launch_Form, so stiffener values written here land on the
    ''' breech that was passed in.
    ''' </summary>
    Public Breech As New clsBreech1   'A blank set of data

    ''' <summary>
    ''' Re-entry guard for UpdFormate_Form. While it is False, the control event handlers do
    ''' nothing, so the list and text changes the rebuild makes do not start another rebuild. It is
    ''' also False until Load has filled the controls.
    ''' </summary>
    Public UpdFormate As Boolean
    Public FormRingSpacing As New frmAutoRingSpacing
    ''' <summary>
    ''' Shape database that supplies the country, shape and size lists. Setup_Shapes must run on it
    ''' in Load before any list is requested.
    ''' </summary>
    Dim StrucShapes As New clsShapes


    ''' <summary>
    ''' Material XML loaded by the two Bind methods; each call reloads the file, so material edits
    ''' appear on the next rebuild.
    ''' </summary>
    Dim dsXML As DataSet
    Dim dtMaterial As DataTable


    Dim StackHt As Double

    'Need to pass thickness collection and send back even an accidently edited one
    Public Property Diameters() As clsDiameter_Collection = New clsDiameter_Collection

    'Need to pass thickness collection and send back even an accidently edited one
    Public Property Thickness() As clsThickness_Collection = New clsThickness_Collection

    'Need to pass thickness collection and send back even an accidently edited one
    Public Property Codes() As Module_Codes.clsCodes = New Module_Codes.clsCodes


    Public Cancel As Boolean = False

    ''' <summary>
    ''' Created in Load only when no unsaved change is already recorded; btnOK_Click reads it only
    ''' under the same condition.
    ''' </summary>
    Private _ControlTracker As FormControlTracker
    Dim MaterialFilePath As String = ""
    Dim objMaterial As New frmMaterial

    ''' <summary>
    ''' Every field is set before ShowDialog, because the Load handler reads Breech and Units_Form.
    ''' ShowDialog blocks until the form closes, so edits are in place when this returns.
    ''' </summary>
    Public Sub Launch_Form(_Form_Title As String, ByRef _Breech1 As clsBreech1, _breechSelected As Integer, _ElevAdj As Double,
                            _Units_Form As String,
                           ByRef _Diameters As clsDiameter_Collection,
                           ByRef _Thickness As clsThickness_Collection, ByRef _Codes As Module_Codes.clsCodes)

        Form_Title = _Form_Title
        Breech = _Breech1
        breechSelected = _breechSelected
        Elev_Adj = _ElevAdj
        Units_Form = _Units_Form
        Diameters = _Diameters
        Thickness = _Thickness
        Codes = _Codes

        Me.ShowDialog()

    End Sub

    ''' <summary>
    ''' Rebuilds the form from the current control values in dependency order: country, then shape,
    ''' then size, configuration, materials, unit labels, enabled states and finally the rectangle
    ''' preview in dgCustom. Each combo is refilled and keeps its previous text only if that text is
    ''' still in the new list; otherwise it falls back to the first entry. It clears UpdFormate
    ''' first so the changes it makes do not fire nested rebuilds. It sets the flag back before
    ''' returning or rethrowing, so later user edits still refresh the form.
    ''' </summary>
    Private Sub UpdFormate_Form()

        UpdFormate = False

        Try

            'IF you look closely, use shape on front end but size list on backend and some other read
            'from drop box.  Should use either way consistently.  I prefer the drop box as it is always
            'right and can use "Text vs Value" to force different results.

            Dim Country As String = cbCountry.Text
            Dim Shape As String = cbShape.Text
            Dim Size As String = cbSize.Text
            Dim Config As String = cbConfig.Text
            Dim Matl As String = cbMatl.Text
            ' CDbl on the next line throws if the override text is not numeric; the catch below
            ' restores the guard and the calling handler shows the message.
            Dim Shell_Width_Override As Integer = chkShellWidthOverride.Checked
            Dim Shell_Width_Override_Value As Double = CDbl(txtShellWidthOverrideValue.Text)
            Dim StiffeningRing As New clsRiserStiffeningRing

            'Get the country list and add it
            'Bind to first item
            Dim LCountry As ArrayList
            Dim found As Boolean

            Dim L As Integer
            ' Refill the country list and keep the prior country if it is still listed. The
            ' LCountry(0) fallback needs the list to be non-empty.
            LCountry = StrucShapes.Country_List(False)
            cbCountry.Items.Clear()
            For L = 0 To LCountry.Count - 1
                cbCountry.Items.Add(LCountry(L))
            Next

            found = False
            For L = 0 To LCountry.Count - 1
                If Country = LCountry(L) Then
                    found = True
                    Exit For
                End If
            Next

            'Save last choice
            If found = True Then
                cbCountry.Text = Country
            Else
                cbCountry.Text = LCountry(0)   'Reset - last choice unknown
            End If

            'Get current Country
            Country = cbCountry.Text

            'Get the Shape List
            Dim LShape As ArrayList
            ' The shape list depends on the country just settled. A flat bar always draws its
            ' shapes from the American list.
            LShape = StrucShapes.Shape_List(Country)

            'Test to see if American or Custom - only do for flat
            If Shape = "FLAT" Then
                LShape = StrucShapes.Shape_List("American")
            End If


            cbShape.Items.Clear()
            For L = 0 To LShape.Count - 1
                cbShape.Items.Add(LShape(L))
            Next

            found = False
            For L = 0 To LShape.Count - 1
                ' The match sets found without leaving the loop, so the scan always runs to the
                ' end of the list.
                If LShape(L) = Shape Then
                    found = True
                End If
            Next

            If found = True Then
                cbShape.Text = Shape
            Else
                cbShape.Text = LShape(0) 'Reset - last choice unknown
            End If

            'Get current Shape
            Shape = cbShape.Text

            ' Flat bars and custom sections are not rolled shapes, so the country is forced to
            ' "Not Applicable" and locked. The size list below is then requested for that country.
            If Shape = "FLAT" Or Shape = "CUSTOM" Then

                Country = "Not Applicable"
                cbCountry.Text = Country
                cbCountry.Enabled = False

            Else

                cbCountry.Enabled = True


            End If

            'Get the size list and bind to first item
            Dim LSize As ArrayList
            LSize = StrucShapes.Size_List(Country, Shape)

            cbSize.Items.Clear()
            For L = 0 To LSize.Count - 1
                cbSize.Items.Add(LSize(L))
            Next

            ' The previous size is kept only if the database has that member for the settled
            ' country and shape. For FLAT or CUSTOM the size box is left unchanged rather than
            ' reset to the first entry.
            found = StrucShapes.Database.FindMember(Country, Shape, Size)

            'Save last choice
            If found = True Then
                cbSize.Text = Size
            Else
                If Shape = "FLAT" Or Shape = "CUSTOM" Then '06-07-2024 added
                Else
                    cbSize.Text = LSize(0)   'Reset - last choice unknown
                End If
            End If

            If Shape = "FLAT" Then
                cbSize.Enabled = False
            Else
                cbSize.Enabled = True
            End If

            'Get current Size
            Size = cbSize.Text

            'Need to get the Diameter from the current shape and size
            Dim Shape1 As clsStrucShape = StrucShapes.StrucShape(Country, Size, 0, 0)

            Dim Bf As Double
            Dim D As Double

            D = Shape1.D
            Bf = Shape1.Bf

            'Use "SimpleDropDown" style for the combobox to allow a user-entered value for the Shape and Size

            If cbShape.Text = "CUSTOM" Then
                cbSize.DropDownStyle = ComboBoxStyle.Simple
            Else
                cbSize.DropDownStyle = ComboBoxStyle.DropDownList
            End If

            'Put it in drop list
            If MecaFunctions.IsComboListValidValue(cbSize, Size) Then
                cbSize.SelectedItem = Size
            Else
                If cbSize.Items.Count > 0 Then
                    cbSize.SelectedIndex = 0   'Reset - last choice unknown
                End If
            End If

            'Fill Configuration
            Dim LConfig As New ArrayList

            'Get Configuration.  Use Structural Shapes
            'updated to handle big angle legs (unequals) 02/09/2011

            'There is no sense in putting inward or outward for flat (no angle involved),
            'or for rings for tanks or vessels

            cbConfig.Enabled = True

            ' Angle configurations depend on leg equality. For example, D = Bf = 4 gives the two
            ' equal-leg entries, while D = 6 and Bf = 4 gives the four long/short-leg entries.
            If Shape = "ANGLE" Then
                If D = Bf Then
                    LConfig.Add("Equal Angle w/ Leg Inward")
                    LConfig.Add("Equal Angle w/ Leg Outward")
                Else
                    LConfig.Add("Unequal Angle w/ Long Leg Inward")
                    LConfig.Add("Unequal Angle w/ Long Leg Outward")
                    LConfig.Add("Unequal Angle w/ Short Leg Inward")
                    LConfig.Add("Unequal Angle w/ Short Leg Outward")
                End If
            ElseIf Shape = "CHANNEL" Then
                LConfig.Add("Channel Rolled the Hard Way")
                LConfig.Add("Channel Rolled Easy Way with Flanges Inward")
                LConfig.Add("Channel Rolled Easy Way with Flanges Outward")
            ElseIf Shape = "IBEAM" Then
                LConfig.Add("IBeam Rolled the Hard Way")
                LConfig.Add("Ibeam Rolled the Easy way")
            ElseIf Shape = "TEE" Then
                LConfig.Add("Tee with the Web Directed Inward")
                LConfig.Add("Tee with the Web Directed Outward")
            ElseIf Shape = "FLAT" Then
                cbConfig.Enabled = False
            End If

            cbConfig.Items.Clear()

            ' Flat and custom sections get an empty configuration list. For every other shape the
            ' previous configuration is kept if it is still listed, otherwise the first entry is
            ' used. An unrecognised shape gives an empty LConfig, and LConfig(0) then throws.
            If Shape = "FLAT" Or Shape = "CUSTOM" Then
            Else
                'Fill drop box        'No sense in doing for flat or custom - skip all this
                For L = 0 To LConfig.Count - 1
                    cbConfig.Items.Add(LConfig(L))
                Next

                'Save prior position'
                found = False
                For L = 0 To LConfig.Count - 1
                    If LConfig(L) = Config Then
                        found = True
                        Exit For
                    End If
                Next

                If found Then
                    cbConfig.Text = Config
                Else
                    cbConfig.Text = LConfig(0)  'Default
                End If

            End If

            'Use "SimpleDropDown" style for the combobox to allow a user-entered value for the Shape and Size

            If cbShape.Text = "CUSTOM" Then
                cbConfig.DropDownStyle = ComboBoxStyle.Simple
            Else
                cbConfig.DropDownStyle = ComboBoxStyle.DropDownList
            End If

            'Set Material Specification
            BindMaterialSpecification()


            BindMaterial()
            ' Rebinding clears both material selections, so the material text captured at the
            ' start is restored, and the specification is reselected from the value stored on the
            ' stiffener.
            cbMatl.Text = Matl
            If Breech.VStiff.Material IsNot Nothing Then
                cbMaterialSpecification.SelectedValue = Breech.VStiff.Material
            End If


            'SET UNITS
            'Units change for specific boxes
            If UCase(Units_Form) = "ENGLISH" Then

                lblFlatDepth.Text = "Flat Bar:  Depth (in)"
                lblFlatThk.Text = "Thickness (in)"
                ' ChrW(160) is a non-breaking space, which keeps the unit suffix on the same line
                ' as the label text.
                lblExAboveOpening.Text = "Distance Extended Above Opening" & ChrW(160) & "(in)"
                lblExBelowOpening.Text = "Distance Extended Below Opening (in)"
                lbldistBothSide.Text = "(Both sides) (in)"
            Else

                lblFlatDepth.Text = "Flat Bar:  Depth (mm)"
                lblFlatThk.Text = "Thickness (mm)"
                lblExAboveOpening.Text = "Distance Extended Above Opening" & ChrW(160) & "(mm)"
                lblExBelowOpening.Text = "Distance Extended Below Opening (mm)"
                lbldistBothSide.Text = "(Both sides) (mm)"

            End If
            ' Depth and thickness inputs are only active for a flat bar; every other shape takes
            ' its dimensions from the shape database or the custom grid.
            If Shape = "FLAT" Then         'Using Shape variable

                'Make thickness and width visible and Dimension in Meters
                lblFlatDepth.Enabled = True

                lblFlatThk.Enabled = True

                txtFlatDepth.Enabled = True
                txtFlatThk.Enabled = True

            Else

                'Allow input - with .55" etc. preset defaults
                'Hide thickness

                lblFlatDepth.Enabled = False

                lblFlatThk.Enabled = False

                txtFlatDepth.Enabled = False
                txtFlatThk.Enabled = False

            End If

            ' The rectangle grid accepts edits only for a custom section; for other shapes it just
            ' shows the computed rectangles.
            If Shape = "CUSTOM" Then

                dgCustom.Enabled = True

            Else

                dgCustom.Enabled = False

            End If

            'Now get the Rect Collection
            'Fill dialog with Rectangles
            'Get the text values from the form
            'make sure all values are numerical and proper.
            'Create the rectangle class
            'Send back the collection

            Country = cbCountry.Text
            Shape = cbShape.Text
            Config = cbConfig.Text
            Size = cbSize.Text
            Dim Rect_Collection As New clsRectangle_Collection

            Dim Dim_Collection As New clsLinearDimCollection

            'Currently dragging an array.  Just get values out
            If Shape = "FLAT" Then

                Dim Dx As Double = MecaUnits.Unit_Len.GetValFromForm(txtFlatDepth.Text, Units_Form, False)      'Our array always stores in meters
                Dim Dy As Double = MecaUnits.Unit_Len.GetValFromForm(txtFlatThk.Text, Units_Form, False)      'Our array always stores in meters

                'Define the new rectangle in meters
                Rect_Collection.AddRect("Flat", Dx, Dy, Dx / 2, 0, 0, True) 'Top of Plate to Stack Id

                ' Arrow size scales with the bar depth: ArrHt = (2·Dx/5)/4 = Dx/10. For example,
                ' Dx = 0.1 gives an arrow height of 0.01.
                Dim charHeight As Double = Dx * 2.0
                Dim ArrHt As Single = CSng(((charHeight / 5) / 4) * 1)  'length/5 is about what AutoCad does

                Dim lldx As New clsLinearDim
                Dim lldy As New clsLinearDim


                'Fill out all data
                lldx.SetAll(Plane.XY, New Point3D(0, Dy / 2), New Point3D(Dx, Dy / 2), New Point3D(Dx / 2, Dx / 4), MecaUnits.Unit_Len.SendStrToForm(Math.Abs(Dx), Units_Form, True, False), 0, ArrHt)
                lldy.SetAll(Plane.XY, New Point3D(Dx, Dy / 2), New Point3D(Dx, -Dy / 2), New Point3D(Dx * 1.25, Dx / 4), MecaUnits.Unit_Len.SendStrToForm(Math.Abs(Dy), Units_Form, True, False), 0, ArrHt)

                Dim_Collection.Add(lldx)
                Dim_Collection.Add(lldy)

            ElseIf Shape = "CUSTOM" Then

                ' A custom section's rectangles and dimensions are read back from the grid the
                ' user edits.
                dgCustom_Rect_And_Dim(Rect_Collection, Dim_Collection)
            Else  'Standard shape

                ' A standard shape builds its rectangles through the stiffening-ring class. The
                ' current shape, size and country are written onto the breech's stiffener first,
                ' so Setup_Rectangles uses the current selection. This changes the caller's object
                ' before OK is pressed.
                StiffeningRing.SetAll(0, Breech.VStiff, 36, 0.25, "")

                'Fill in Defaults
                Breech.VStiff.Shape = Shape
                Breech.VStiff.Size = Size
                Breech.VStiff.Country = Country

                StiffeningRing.Setup_Rectangles(False, Units_Form)

            End If

            ' Flat shows the rectangle built above; other shapes show the ring's rectangles.
            ' Refresh_dgCustom leaves the grid as it is when it receives Nothing.
            If Shape = "FLAT" Then
                Refresh_dgCustom(Rect_Collection)
            Else
                Refresh_dgCustom(StiffeningRing.Rectangles)
            End If


            If chkShellWidthOverride.Checked Then
                txtShellWidthOverrideValue.Enabled = True
            Else
                txtShellWidthOverrideValue.Enabled = False
            End If


            UpdFormate = True

        Catch ex As Exception
            ' Restore the guard before rethrowing, so one failed rebuild does not freeze later
            ' refreshes.
            UpdFormate = True
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Binds the material specification combo to the MaterialSpecification table of the material
    ''' XML file, sorted by MaterialValue, which serves as both display text and value. If the file
    ''' is missing, a fresh frmMaterial is asked to sync its materials before the file is read. The
    ''' selection is cleared and placeholder text is shown until a value is assigned.
    ''' </summary>
    Private Sub BindMaterialSpecification()

        Try

            MaterialFilePath = frmMaterial.MaterialFilePath

            If Not File.Exists(MaterialFilePath) Then
                objMaterial = New frmMaterial
                objMaterial.SyncMaterials()
            End If

            dsXML = New DataSet
            dsXML.ReadXml(MaterialFilePath)
            dtMaterial = dsXML.Tables("MaterialSpecification").Copy()
            dtMaterial.DefaultView.RowFilter = Nothing
            ' Clearing DataSource before the sort is applied makes the combo rebind to the new
            ' sorted view instead of keeping the old binding.
            cbMaterialSpecification.DataSource = Nothing
            dtMaterial.DefaultView.Sort = "MaterialValue ASC"
            cbMaterialSpecification.DataSource = dtMaterial.Copy().DefaultView
            cbMaterialSpecification.DisplayMember = "MaterialValue"
            cbMaterialSpecification.ValueMember = "MaterialValue"
            cbMaterialSpecification.SelectedIndex = -1
            cbMaterialSpecification.Text = "Select Material Specification"

        Catch Ex As Exception
            Throw Ex
        End Try

    End Sub

    ''' <summary>
    ''' Same binding as BindMaterialSpecification, for the cbMatl combo, but its value member is
    ''' MaterialSpecification_Id instead of MaterialValue. It relies on MaterialFilePath having
    ''' already been set and does not create the file itself.
    ''' </summary>
    Private Sub BindMaterial()
        Try

            dsXML = New DataSet
            dsXML.ReadXml(MaterialFilePath)
            dtMaterial = dsXML.Tables("MaterialSpecification").Copy()
            dtMaterial.DefaultView.RowFilter = Nothing
            cbMatl.DataSource = Nothing
            dtMaterial.DefaultView.Sort = "MaterialValue ASC"
            cbMatl.DataSource = dtMaterial.Copy().DefaultView
            cbMatl.DisplayMember = "MaterialValue"
            cbMatl.ValueMember = "MaterialSpecification_Id"
            cbMatl.SelectedIndex = -1
            cbMatl.Text = "Select Material Specification"

        Catch Ex As Exception
            Throw Ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes one grid row per rectangle (description, Dx, Dy, Xc, Yc) in form units. The column
    ''' order matches the columns added in Load. A Nothing collection exits before the rows are
    ''' cleared, so the current grid contents stay.
    ''' </summary>
    Private Sub Refresh_dgCustom(ByVal Rect_Collection As clsRectangle_Collection)

        'Refresh the display with wall components
        'Get Shape and Size from form

        Dim dg As DataGridView

        Try

            dg = Me.dgCustom
            If Rect_Collection Is Nothing Then Exit Try
            dg.Rows.Clear()

            Dim I As Integer

            'Fill all to make sure we select to correct column type.  
            'Will blank out below if selection changes

            'Do dx dy Xc Yc
            For I = 0 To Rect_Collection.Count - 1

                Dim Desc As String = Rect_Collection(I).Desc

                'Read in rectangle
                Dim Rct As clsRectangle = Rect_Collection(I)

                dg.Rows.Add()

                dg.Item(0, I).Value = Desc
                dg.Item(1, I).Value = MecaUnits.Unit_Len.SendStrToForm(Rct.Dx, Units_Form, False, False)
                dg.Item(2, I).Value = MecaUnits.Unit_Len.SendStrToForm(Rct.Dy, Units_Form, False, False)
                dg.Item(3, I).Value = MecaUnits.Unit_Len.SendStrToForm(Rct.Xc, Units_Form, False, False)
                dg.Item(4, I).Value = MecaUnits.Unit_Len.SendStrToForm(Rct.Yc, Units_Form, False, False)

            Next

            dg = Nothing
        Catch Ex As Exception
            Throw Ex
        End Try

    End Sub

    '***** This sub gets the custom Rectangles and arraows in a DIMS display from the form
    '***** They are sent back in a collection object dgCustom_Rect_And_Dim(ByRef Rect_Col As clsRectangle_Collection, ByRef Dim_Col As clsLinearDimCollection)

    Private Sub dgCustom_Rect_And_Dim(ByRef Rect_Col As clsRectangle_Collection, ByRef Dim_Col As clsLinearDimCollection)

        Try

            Dim XSize As Double
            Dim YSize As Double

            ' The extents start at 0, so the bounding box always includes the origin even when
            ' every rectangle lies away from it.
            Dim maxXEnd As Double
            Dim maxYEnd As Double
            Dim minXEnd As Double
            Dim minYEnd As Double


            Dim dg As DataGridView = Me.dgCustom

            'Get a rough # to estimate arraow size:  20220202 compress arrows a bit for edits 
            Dim ArrowHt As Single

            Dim XEnd As Double
            Dim YEnd As Double

            For Row As Integer = 0 To dg.Rows.Count - 1

                'Get data to calc center
                Dim Dx As Double = MecaUnits.Unit_Len.GetValFromForm(dg.Item(1, Row).Value, Units_Form, False)
                Dim Dy As Double = MecaUnits.Unit_Len.GetValFromForm(dg.Item(2, Row).Value, Units_Form, False)
                Dim Xc As Double = MecaUnits.Unit_Len.GetValFromForm(dg.Item(3, Row).Value, Units_Form, False)
                Dim Yc As Double = MecaUnits.Unit_Len.GetValFromForm(dg.Item(4, Row).Value, Units_Form, False)

                'Convert to end pts
                'Convert origin to Bottom left
                XEnd = Xc + Dx / 2
                YEnd = Yc + Dy / 2
                Dim XBegin As Double = Xc - Dx / 2
                Dim YBegin As Double = Yc - Dy / 2

                If XEnd > maxXEnd Then maxXEnd = XEnd
                If YEnd > maxYEnd Then maxYEnd = YEnd
                If XBegin < minXEnd Then minXEnd = XBegin
                If YBegin < minYEnd Then minYEnd = YBegin

            Next

            XSize = Math.Abs(maxXEnd - minXEnd)
            YSize = Math.Abs(maxYEnd - minYEnd)

            ' Arrow height is one twentieth of the larger extent. For the single row above, XSize
            ' = 0.2 and YSize = 0.1, so ArrowHt = 0.01. An empty grid gives 0.
            ArrowHt = CSng(((Math.Max(XSize, YSize) / 5) / 4) * 1)  'length/5 is about what AutoCad does

            For Row As Integer = 0 To dg.Rows.Count - 1

                Dim Desc As String = dg.Item(0, Row).Value

                Dim Dx As Double = MecaUnits.Unit_Len.GetValFromForm(dg.Item(1, Row).Value, Units_Form, False)
                Dim Dy As Double = MecaUnits.Unit_Len.GetValFromForm(dg.Item(2, Row).Value, Units_Form, False)
                Dim Xc As Double = MecaUnits.Unit_Len.GetValFromForm(dg.Item(3, Row).Value, Units_Form, False)
                Dim Yc As Double = MecaUnits.Unit_Len.GetValFromForm(dg.Item(4, Row).Value, Units_Form, False)

                If Dx > 0 And Dy > 0 Then

                    'Define the new rectangle in meters
                    Rect_Col.AddRect(Desc, Dx, Dy, Xc, Yc, 0, True) 'Top of Plate to Stack Id

                    Dim lldx As New clsLinearDim
                    Dim lldy As New clsLinearDim

                    'Fill out all data
                    lldx.SetAll(Plane.XY, New Point3D(Xc - Dx / 2, Yc + Dy / 2), New Point3D(Xc + Dx / 2, Yc + Dy / 2), New Point3D(Xc, Yc + Dy / 2 + YSize / 4), MecaUnits.Unit_Len.SendStrToForm(Math.Abs(Dx), Units_Form, True, False), 0, ArrowHt)
                    lldy.SetAll(Plane.XY, New Point3D(Xc - Dx / 2, Yc - Dy / 2), New Point3D(Xc - Dx / 2, Yc + Dy / 2), New Point3D(Xc - Dx / 2 - XSize / 4, Yc), MecaUnits.Unit_Len.SendStrToForm(Math.Abs(Dy), Units_Form, True, False), 0, ArrowHt)

                    Dim_Col.Add(lldy)
                    Dim_Col.Add(lldx)


                End If

            Next

            dg = Nothing

        Catch Ex As Exception
            Throw Ex
        End Try


    End Sub

    ''' <summary>
    ''' Shape, size and country changes rebuild the whole form. UpdFormate suppresses this during
    ''' Load and during a rebuild, and any error is shown rather than propagated.
    ''' </summary>
    Private Sub cbShape_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbShape.SelectedIndexChanged

        Try

            If UpdFormate Then UpdFormate_Form()

        Catch Ex As Exception
            Call frmCustomMessage.ShowCustomMessage(Ex, Ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub cbSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbSize.SelectedIndexChanged

        Try

            If UpdFormate Then UpdFormate_Form()

        Catch Ex As Exception
            Call frmCustomMessage.ShowCustomMessage(Ex, Ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub cbCountry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbCountry.SelectedIndexChanged

        Try

            If UpdFormate Then UpdFormate_Form()

        Catch Ex As Exception
            Call frmCustomMessage.ShowCustomMessage(Ex, Ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the controls back into the breech's stiffener, converting every length from form
    ''' units. An error, such as no material specification being selected (SelectedValue is
    ''' Nothing), is shown in a message and the form stays open.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click

        Try

            With Breech

                Breech.VStiff.Country = cbCountry.Text
                Breech.VStiff.Shape = cbShape.Text
                Breech.VStiff.Size = cbSize.Text
                Breech.VStiff.Config = cbConfig.Text
                Breech.VStiff.Material = cbMaterialSpecification.SelectedValue.ToString()

                Breech.VStiff.Flat_Depth = MecaUnits.Unit_Len.GetValFromForm(txtFlatDepth.Text, Units_Form, False)
                Breech.VStiff.Flat_Thk = MecaUnits.Unit_Len.GetValFromForm(txtFlatThk.Text, Units_Form, False)

                Breech.VStiff.Shell_Width_Override = chkShellWidthOverride.Checked
                Breech.VStiff.Shell_Width_Override_Value = MecaUnits.Unit_Len.GetValFromForm(txtShellWidthOverrideValue.Text, Units_Form, False)

                Breech.VStiff.InsideOfTheStack = chkInsideOfTheStack.Checked

                Breech.VStiff_Ext_Above_Opening = MecaUnits.Unit_Len.GetValFromForm(txtExAboveOpening.Text, Units_Form, False)
                Breech.VStiff_Ext_Below_Opening = MecaUnits.Unit_Len.GetValFromForm(txtExBelowOpening.Text, Units_Form, False)
                Breech.VStiff_Dist_Beside_Opening = MecaUnits.Unit_Len.GetValFromForm(txtOpeningBothSide.Text, Units_Form, False)

                ' Only a custom section keeps rectangles, rebuilt from the grid at OK time; the
                ' dimension collection is built but not stored. Any other shape clears the custom
                ' rectangles.
                If Breech.VStiff.Shape = "CUSTOM" Then

                    Dim Dim_Col As New clsLinearDimCollection

                    Dim Rect_Col As New clsRectangle_Collection

                    dgCustom_Rect_And_Dim(Rect_Col, Dim_Col)

                    Breech.VStiff.Custom = Rect_Col

                Else

                    Breech.VStiff.Custom = Nothing

                End If


            End With

            'Mark form as changed to prompt if we want to save later
            If Not IsDataChanged Then
                If _ControlTracker.IsDirty Then
                    IsDataChanged = True
                End If
            End If

            Me.Close()

        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the material editor modally. The material combos are not rebound here and reflect
    ''' edits on the next rebuild.
    ''' </summary>
    Private Sub btnMaterialDatabase_Click(sender As Object, e As EventArgs) Handles btnMaterialDatabase.Click

        Try

            Dim objMaterial1 As New frmMaterial

            objMaterial1.ShowDialog()


        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub


    ''' <summary>
    ''' Opens the ring-spacing form from a start elevation of 0 up to StackHt plus the elevation
    ''' offset, passing the diameter, thickness and code collections through. For example, StackHt =
    ''' 30 and Elev_Adj = 2 give an end elevation of 32.
    ''' </summary>
    Private Sub btnAutoRingSpacing_Click(sender As Object, e As EventArgs)

        Dim Start_Elev As Double
        Dim End_Elev As Double = StackHt + Elev_Adj

        Dim End_Adj As Double = Elev_Adj

        Try

            With FormRingSpacing
                .Launch_Form(End_Elev, End_Adj, Start_Elev, Diameters, Thickness, Codes, Units_Form)
            End With

        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub btnPrintForm_Click(sender As Object, e As EventArgs) Handles btnPrintForm.Click

    End Sub


    ''' <summary>
    ''' Each keystroke in the flat-bar size boxes rebuilds the form, redrawing the flat rectangle
    ''' with the new size.
    ''' </summary>
    Private Sub txtFlatDepth_TextChanged(sender As Object, e As EventArgs) Handles txtFlatDepth.TextChanged

        Try

            If UpdFormate Then UpdFormate_Form()

        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub txtFlatThk_TextChanged(sender As Object, e As EventArgs) Handles txtFlatThk.TextChanged

        Try

            If UpdFormate Then UpdFormate_Form()

        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilding also enables or disables the override value box to match the check box.
    ''' </summary>
    Private Sub chkShellWidthOverride_CheckedChanged(sender As Object, e As EventArgs) Handles chkShellWidthOverride.CheckedChanged

        Try

            If UpdFormate Then UpdFormate_Form()

        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Private Sub cbConfig_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbConfig.SelectedIndexChanged

        Try

            If UpdFormate Then UpdFormate_Form()

        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Load fills the controls from the stored stiffener while UpdFormate is still False, so none
    ''' of these assignments starts a rebuild. It then enables the guard and runs one full rebuild.
    ''' </summary>
    Private Sub frmBreechVerStiff_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Try

            ' Shape data must be loaded before UpdFormate_Form asks for country, shape and size
            ' lists.
            StrucShapes.Setup_Shapes(False)

            cbShape.Text = Breech.VStiff.Shape
            cbSize.Text = Breech.VStiff.Size
            cbConfig.Text = Breech.VStiff.Config
            cbCountry.Text = Breech.VStiff.Country

            txtFlatDepth.Text = MecaUnits.Unit_Len.SendStrToForm(Breech.VStiff.Flat_Depth, Units_Form, False, False)
            txtFlatThk.Text = MecaUnits.Unit_Len.SendStrToForm(Breech.VStiff.Flat_Thk, Units_Form, False, False)

            chkShellWidthOverride.Checked = Breech.VStiff.Shell_Width_Override
            chkInsideOfTheStack.Checked = Breech.VStiff.InsideOfTheStack
            txtShellWidthOverrideValue.Text = MecaUnits.Unit_Len.SendStrToForm(Breech.VStiff.Shell_Width_Override_Value, Units_Form, False, False)

            txtExAboveOpening.Text = MecaUnits.Unit_Len.SendStrToForm(Breech.VStiff_Ext_Above_Opening, Units_Form, False, False)
            txtExBelowOpening.Text = MecaUnits.Unit_Len.SendStrToForm(Breech.VStiff_Ext_Below_Opening, Units_Form, False, False)
            txtOpeningBothSide.Text = MecaUnits.Unit_Len.SendStrToForm(Breech.VStiff_Dist_Beside_Opening, Units_Form, False, False)

            ' Grid columns are created here, once per form instance. Their order (description, Dx,
            ' Dy, Xc, Yc) is the order Refresh_dgCustom and dgCustom_Rect_And_Dim use for cell
            ' indexes.
            With dgCustom
                .Columns.Add("Desc", "Description")

                .Columns.Add("Dx", "Dx " + MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form))
                .Columns.Add("Dy", "Dy " + MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form))

                .Columns.Add("Xc", "Xc " + MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form))
                .Columns.Add("Yc", "Yc " + MecaUnits.Unit_Len.UnitParenthesisStr(Units_Form))

                .Columns(0).Width = 85
                .Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                .Columns(0).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft

                For I As Integer = 1 To 4
                    .Columns(I).Width = 55
                    .Columns(I).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    .Columns(I).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                Next

            End With

            ' A stored "0" is treated as unset and replaced by the defaults "American" and "A-36".
            If cbCountry.Text = "0" Then cbCountry.Text = "American"
            If cbMatl.Text = "0" Then cbMatl.Text = "A-36"

            ' If assigning the stored material fails, fall back to "A-36", but only when the combo
            ' already has a data source.
            Try
                cbMatl.SelectedValue = Breech.VStiff.Material
            Catch ex As Exception
                If cbMatl.DataSource IsNot Nothing Then cbMatl.SelectedValue = "A-36"
            End Try


            ' A custom section shows its saved rectangles. The rebuild below does not overwrite
            ' them, because it leaves the grid alone when it gets no rectangles.
            If cbShape.Text = "CUSTOM" Then
                Refresh_dgCustom(Breech.VStiff.Custom)
            End If


            lblElAdj.Text = "All elevations assume bottom of stack is at " + MecaUnits.Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, True, False)

            Me.Text = "Breech @ " + MecaUnits.Unit_Elev.SendStrToForm(Breech.Elev, Units_Form, True, False) + " Vertical Stiffener"

            UpdFormate = True

            UpdFormate_Form()

            'Keep track of any changes since last save
            If Not IsDataChanged Then
                ' The tracker is marked clean after the initial rebuild, so changes made by the
                ' rebuild do not count as user edits.
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

End Class
