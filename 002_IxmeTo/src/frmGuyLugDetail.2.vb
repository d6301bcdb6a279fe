' Turns the guy lug entry form into stored data. AddGuyLug checks the elevation against Elev_Min
' and Elev_Max, converts every length from form units and adds one record to GuyLug_Col. Two
' material combos are filled from the material XML file. GetStanderedValues loads the XML table
' for GuyLugType, picks the row whose diameter range holds the wire diameter, and writes that
' row's dimensions into the text boxes. btnOk_Click adds or updates a lug, depending on index, and
' closes only while the shared IsValidData flag stays True.
Imports System.IO
Imports MecaLibrary
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.Meca_GuyLug.clsGuyLugDetail

Partial Public Class frmGuyLugDetail
    Inherits System.Windows.Forms.Form

    ' Form to Data Object
    Private Sub AddGuyLug(ByVal index As Integer)
        Try
            ' Convert data to form units
            Static au As Double

            ' Convert to data to store
            au = Unit_Elev.GetValFromForm(txtElevation.Text, Units_Form, False) - Elev_Adj

            'for accurate error msg, get the elevation string
            Dim str As String
            ' The same value is taken as text before any snapping below, so an error message
            ' quotes the number that was actually computed from the entry.
            str = (Unit_Elev.GetValFromForm(txtElevation.Text, Units_Form, False) - Elev_Adj).ToString


            ' Values that ElevMatch pairs with a limit are set exactly to that limit, so they pass
            ' the strict greater-than and less-than checks that follow.
            If ElevMatch(au, Elev_Max) Then au = Elev_Max
            If ElevMatch(au, Elev_Min) Then au = Elev_Min
            If au > Elev_Max Then
                Dim MaxElev_user_str As String
                ' The limit gets Elev_Adj added back before formatting, so the message shows the
                ' limit on the user's basis.
                MaxElev_user_str = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, True, False)

                ' Clearing IsValidData tells btnOk_Click to keep the form open, and Exit Sub
                ' returns before anything is added to GuyLug_Col.
                IsValidData = False
                MsgBox("Error, Elevation " + str + " " + Unit_Elev.UnitStr(Units_Form) + " > " + MaxElev_user_str + ", which is not allowed.  Please revise Elevation.")
                Exit Sub
            Else
                If au < Elev_Min Then
                    Dim MinElev_user_str As String
                    MinElev_user_str = Unit_Elev.SendStrToForm(Elev_Min + Elev_Adj, Units_Form, True, False)

                    IsValidData = False
                    MsgBox("Error, Elevation " + str + " " + Unit_Elev.UnitStr(Units_Form) + " < " + MinElev_user_str + ", which is not allowed.  Please revise Elevation.")
                    Exit Sub
                End If
            End If

            ' The material comes from the combo that matches the lug type. "A-36" is used when
            ' that combo has no selection, and "NONE" is used for any type other than Single or
            ' Double.
            Dim GuyLugMaterialSpec As String = ""
            If cmbGuyLugType.SelectedItem = "Single" Then
                If ComboBox1.SelectedValue IsNot Nothing Then
                    GuyLugMaterialSpec = ComboBox1.SelectedValue.ToString
                Else
                    GuyLugMaterialSpec = "A-36"
                End If
            ElseIf cmbGuyLugType.SelectedItem = "Double" Then
                If ComboBox2.SelectedValue IsNot Nothing Then
                    GuyLugMaterialSpec = ComboBox2.SelectedValue.ToString
                Else
                    GuyLugMaterialSpec = "A-36"
                End If
            Else
                GuyLugMaterialSpec = "NONE"
            End If


            ' The record is numbered index + 1, so index 2 adds lug number 3. The lengths for both
            ' the single and the double layout are converted and passed whatever the type. The
            ' description is the type followed by " Guy Lug", for example "Double Guy Lug".
            GuyLug_Col.Add(index + 1, cmbGuyLugType.SelectedItem.ToString(), au, Unit_Len.GetValFromForm(txtGuyWireDia.Text, Units_Form, False), IsWireRope,
                           Unit_Len.GetValFromForm(txtDistFromODOfRepadToHole.Text, Units_Form, False), Unit_Len.GetValFromForm(txtRadiusOfLug.Text, Units_Form, False),
                           Unit_Len.GetValFromForm(txtDistFromTopOfLugToHole.Text, Units_Form, False), Unit_Len.GetValFromForm(txtSingleLugThickness.Text, Units_Form, False),
                           Unit_Len.GetValFromForm(txtSingleHoleDiameter.Text, Units_Form, False), Unit_Len.GetValFromForm(txtStiffeningRingThickness.Text, Units_Form, False),
                           Unit_Len.GetValFromForm(txtRepadBandThickness.Text, Units_Form, False), Unit_Len.GetValFromForm(txtRepadBandExtensionAboveOrBelowLug.Text, Units_Form, False),
                           Unit_Len.GetValFromForm(txtCheekPlateThickness.Text, Units_Form, False), Unit_Len.GetValFromForm(txtCheekPlateOD.Text, Units_Form, False),
                           Unit_Len.GetValFromForm(txtSingleFilletWeldLegSize.Text, Units_Form, False), Unit_Len.GetValFromForm(txtLugHeight.Text, Units_Form, False),
                           Unit_Len.GetValFromForm(txtDistFromEdgeOfStiffenerToHole.Text, Units_Form, False), Unit_Len.GetValFromForm(txtLugRadius.Text, Units_Form, False),
                           Unit_Len.GetValFromForm(txtLugThickness.Text, Units_Form, False), Unit_Len.GetValFromForm(txtHoleDiameter.Text, Units_Form, False), Unit_Len.GetValFromForm(txtThicknessOfCheekPlate.Text, Units_Form, False), Unit_Len.GetValFromForm(txtODOfCheckPlate.Text, Units_Form, False), Unit_Len.GetValFromForm(txtDepthOfStiffeners.Text, Units_Form, False),
                           Unit_Len.GetValFromForm(txtThicknessOfStiffeners.Text, Units_Form, False), Unit_Len.GetValFromForm(txtFilletWeldLegSize.Text, Units_Form, False), (cmbGuyLugType.SelectedItem.ToString() + " Guy Lug ").Trim(), GuyLugMaterialSpec, True)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#Region "Bind Material"

    Private Sub BindMaterialForSingle()
        Try

            ' The path is read from frmMaterial each time, so the combo follows whatever file
            ' frmMaterial currently points to.
            MaterialFilePath = frmMaterial.MaterialFilePath

            ' When the file is absent, SyncMaterials runs on a new frmMaterial before the read
            ' below.
            If File.Exists(MaterialFilePath) = False Then
                objMaterial = New frmMaterial
                objMaterial.SyncMaterials()
            End If

            dsXML = New DataSet
            dsXML.ReadXml(MaterialFilePath)
            ' Copy detaches the table from dsXML, so later changes to the dataset do not affect
            ' it.
            dtMaterial = dsXML.Tables("MaterialSpecification").Copy
            dtMaterial.DefaultView.RowFilter = vbNullString
            ' The combo is unbound first so that the new DataSource, DisplayMember and ValueMember
            ' are applied to a clean binding.
            ComboBox1.DataSource = Nothing

            dtMaterial.DefaultView.Sort = "MaterialValue ASC"
            ' The combo binds to the sorted view of a second copy, so the sort set on dtMaterial's
            ' own view does not drive the list.
            Dim materialView As DataView = dtMaterial.Copy.DefaultView
            materialView.Sort = "MaterialValue ASC"
            With ComboBox1
                .DataSource = materialView
                .DisplayMember = "MaterialValue"
                .ValueMember = "MaterialValue"
                ' With no item selected, SelectedValue stays Nothing until the user picks one, and
                ' AddGuyLug then falls back to "A-36"; the prompt text shows in the meantime.
                .SelectedIndex = -1
                .Text = "Select Material Specification"
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors BindMaterialForSingle for ComboBox2. It replaces the same shared dsXML and
    ''' dtMaterial, so whichever of the two runs last leaves its table in those fields.
    ''' </summary>
    Private Sub BindMaterialForDouble()
        Try

            MaterialFilePath = frmMaterial.MaterialFilePath

            If File.Exists(MaterialFilePath) = False Then
                objMaterial = New frmMaterial
                objMaterial.SyncMaterials()
            End If

            dsXML = New DataSet
            dsXML.ReadXml(MaterialFilePath)
            dtMaterial = dsXML.Tables("MaterialSpecification").Copy
            dtMaterial.DefaultView.RowFilter = vbNullString
            ComboBox2.DataSource = Nothing

            dtMaterial.DefaultView.Sort = "MaterialValue ASC"
            Dim materialView As DataView = dtMaterial.Copy.DefaultView
            materialView.Sort = "MaterialValue ASC"
            With ComboBox2
                .DataSource = materialView
                .DisplayMember = "MaterialValue"
                .ValueMember = "MaterialValue"
                .SelectedIndex = -1
                .Text = "Select Material Specification"
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Empties the text boxes of both lug layouts and resets the OK/Cancel and standard-values
    ''' flags. The combos, radio buttons and GuyLug_Col are left as they are.
    ''' </summary>
    Private Sub ClearForm()

        txtElevation.Clear()
        txtGuyWireDia.Clear()
        txtDistFromODOfRepadToHole.Clear()
        txtRadiusOfLug.Clear()
        txtDistFromTopOfLugToHole.Clear()
        txtSingleLugThickness.Clear()
        txtSingleHoleDiameter.Clear()
        txtStiffeningRingThickness.Clear()
        txtRepadBandThickness.Clear()
        txtRepadBandExtensionAboveOrBelowLug.Clear()
        txtCheekPlateThickness.Clear()
        txtCheekPlateOD.Clear()
        txtSingleFilletWeldLegSize.Clear()
        txtFilletWeldLegSize.Clear()
        txtThicknessOfStiffeners.Clear()
        txtDepthOfStiffeners.Clear()
        txtODOfCheckPlate.Clear()
        txtThicknessOfCheekPlate.Clear()
        txtHoleDiameter.Clear()
        txtLugThickness.Clear()
        txtLugRadius.Clear()
        txtDistFromEdgeOfStiffenerToHole.Clear()
        txtLugHeight.Clear()

        IsOkOrCanncelClick = False
        IsStdClick = False

    End Sub

    ''' <summary>
    ''' ReadXml must run first because FindRowNumber and SetStanderedValues index the dtGuyLug it
    ''' replaces.
    ''' </summary>
    Private Sub GetStanderedValues(ByVal guyWireDia As Double)
        Try
            ReadXml()
            FindRowNumber(guyWireDia)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub ReadXml()
        Try
            dsGuyLugsXMLdata = New DataSet
            ' The file and the table are both named from the trimmed type. For GuyLugType "Single"
            ' the file is GuyLugSingle.xml and the table is GuyLugSingle, inside GuyLugFilePath.
            dsGuyLugsXMLdata.ReadXml(IO.Path.Combine(GuyLugFilePath, "GuyLug" & GuyLugType.Trim & ".xml"))
            dtGuyLug = dsGuyLugsXMLdata.Tables("GuyLug" & GuyLugType.Trim).Copy
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub FindRowNumber(ByVal guyWireDia As Double)
        Try
            ' Scans rows in file order and keeps the first one whose inclusive range holds the
            ' diameter. With ranges 0.25–0.5 and 0.5–0.75, a diameter of 0.5 picks row 0. If no
            ' row matches, RowNumber keeps its earlier value.
            For n = 0 To dtGuyLug.Rows.Count - 1
                If IsWireRope = True Then
                    ' Columns 0 and 1 hold the wire rope range and columns 2 and 3 hold the strand
                    ' range. Val reads the leading number of each cell and gives 0 for text that
                    ' does not start with one.
                    Dim minDiameter As Double = Val((From p As DataRow In dtGuyLug)(n).Item(0))
                    Dim maxDiameter As Double = Val((From p As DataRow In dtGuyLug)(n).Item(1))
                    If (guyWireDia >= minDiameter) AndAlso (guyWireDia <= maxDiameter) Then
                        RowNumber = n
                        Exit For
                    End If
                ElseIf IsWireRope = False Then
                    Dim minDiameter As Double = Val((From p As DataRow In dtGuyLug)(n).Item(2))
                    Dim maxDiameter As Double = Val((From p As DataRow In dtGuyLug)(n).Item(3))
                    If (guyWireDia >= minDiameter) AndAlso (guyWireDia <= maxDiameter) Then
                        RowNumber = n
                        Exit For
                    End If
                End If
            Next
            ' Runs even when no range matched, using whatever RowNumber already holds.
            SetStanderedValues()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub SetStanderedValues()
        Try
            ' The type is compared without regard to case. Columns 4 to 14 fill the eleven single
            ' lug boxes, converted into form units for display.
            If GuyLugType.ToLower.Equals("Single".ToLower) Then
                txtDistFromODOfRepadToHole.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(4)), Units_Form, False, False)
                txtRadiusOfLug.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(5)), Units_Form, False, False)
                txtDistFromTopOfLugToHole.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(6)), Units_Form, False, False)
                txtSingleLugThickness.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(7)), Units_Form, False, False)
                txtSingleHoleDiameter.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(8)), Units_Form, False, False)
                txtStiffeningRingThickness.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(9)), Units_Form, False, False)
                txtRepadBandThickness.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(10)), Units_Form, False, False)
                txtRepadBandExtensionAboveOrBelowLug.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(11)), Units_Form, False, False)
                txtCheekPlateThickness.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(12)), Units_Form, False, False)
                txtCheekPlateOD.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(13)), Units_Form, False, False)
                txtSingleFilletWeldLegSize.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(14)), Units_Form, False, False)
            ElseIf GuyLugType.ToLower.Equals("Double".ToLower) Then
                ' For double lugs, columns 4 to 13 map to the double layout's boxes in the order
                ' given here.
                txtLugHeight.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(4)), Units_Form, False, False)
                txtDistFromEdgeOfStiffenerToHole.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(5)), Units_Form, False, False)
                txtLugRadius.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(6)), Units_Form, False, False)
                txtLugThickness.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(7)), Units_Form, False, False)
                txtHoleDiameter.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(8)), Units_Form, False, False)
                txtThicknessOfCheekPlate.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(9)), Units_Form, False, False)
                txtODOfCheckPlate.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(10)), Units_Form, False, False)
                txtThicknessOfStiffeners.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(11)), Units_Form, False, False)
                txtDepthOfStiffeners.Text = Unit_Len.SendStrToForm(Val((From p As DataRow In dtGuyLug)(RowNumber).Item(12)), Units_Form, False, False)
                txtFilletWeldLegSize.Text = (From p As DataRow In dtGuyLug)(RowNumber).Item(13).ToString
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Both radio buttons use UpdateGuyWireType, so either change of wire type is handled in one
    ''' place. Errors are shown to the user instead of being passed on.
    ''' </summary>
    Private Sub rbRope_CheckedChanged(sender As Object, e As EventArgs) Handles rbRope.CheckedChanged
        Try
            'Call the common method to determine the wire type
            UpdateGuyWireType()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Same handling as the rope button, for the strand option.
    ''' </summary>
    Private Sub rbStrand_CheckedChanged(sender As Object, e As EventArgs) Handles rbStrand.CheckedChanged
        Try
            'Call the common method to determine the wire type
            UpdateGuyWireType()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click

        Try
            ' An index equal to the count points one past the last lug, so a new lug is added. A
            ' lower index updates the existing lug in place, provided the collection is not empty.
            If GuyLug_Col Is Nothing Or index = GuyLug_Col.Count Then
                AddGuyLug(index)
            Else
                If GuyLug_Col.Count > 0 Then UpdateGuyLug(index)
            End If


            ' On success, the form clears itself, publishes a clone of the collection to
            ' Form_GuyLug_Col and closes. On failure, the flag is set back to True so the next
            ' click validates afresh while the form stays open.
            If IsValidData = True Then
                IsOkOrCanncelClick = True
                ClearForm()
                Form_GuyLug_Col = GuyLug_Col.Clone
                Me.Close()
            Else
                IsValidData = True
            End If


            ' IsDataChanged is only ever raised here, when the control tracker reports edits; it
            ' is never lowered.
            If IsDataChanged = False Then
                If _ControlTracker.IsDirty = True Then
                    IsDataChanged = True
                End If
            End If


        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Try
            ' Marks the lug at index as not valid, so callers can tell that the edit was
            ' cancelled.
            If GuyLug_Col(index) IsNot Nothing Then GuyLug_Col(index).IsValidData = False
            IsOkOrCanncelClick = True

            ' ClearForm itself sets IsOkOrCanncelClick back to False, so the form always closes
            ' with the flag False.
            ClearForm()
            IsOkOrCanncelClick = False
            Me.Close()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub


End Class
