' A modal dialog for picking a bolt material and showing its ultimate stress and modulus of
' elasticity in the caller's unit system. A caller opens it through one of the two LaunchForm
' overloads, which seed the properties and call ShowDialog. The material-object overload also
' fills the combo box from the material XML file, keeping only bolting rows. Each change of combo
' text runs RefreshScrn, which looks up the named material's properties and writes converted
' values into the text boxes. OK converts the text back and writes it into the shared
' clsBoltMaterial; Cancel clears it and sets Abort.
Partial Public Class frmBoltMatLookup

#Region "Class variable declaration"

    Dim _Units_Form As String
    Dim _Material As String
    Dim _UltimateStress As Double
    Dim _ModulusOfElasticity As Double
    ''' <summary>
    ''' Holds the caller's own object, passed in by LaunchForm, so OK and Cancel change it in place
    ''' and the caller sees the result after the dialog closes.
    ''' </summary>
    Dim _BoltMaterial As Module_BoltMaterial.clsBoltMaterial
    Dim _Abort As Boolean

    Dim MaterialFilePath As String = ""
    Dim objMaterial As New frmMaterial
    Dim dsXML As DataSet
    Dim dtMaterial As DataTable

    Private objRetrieveMaterialProperties As MecaLibrary.Meca_Material.RetrieveMaterialProperties

    ''' <summary>
    ''' When True, the load handler hides the elasticity label, unit label and text box, so only
    ''' stress is shown.
    ''' </summary>
    Public IsFromSFMenu As Boolean
#End Region

#Region "Class Property"
    Public Property Units_Form() As String
        Get
            Units_Form = _Units_Form
        End Get
        Set(ByVal Value As String)
            _Units_Form = Value
        End Set
    End Property
    Public Property Material() As String
        Get
            Material = _Material
        End Get
        Set(ByVal Value As String)
            _Material = Value
        End Set
    End Property
    Public Property UltimateStress() As Double
        Get
            UltimateStress = _UltimateStress
        End Get
        Set(ByVal Value As Double)
            _UltimateStress = Value
        End Set
    End Property
    Public Property ModulusOfElasticity() As Double
        Get
            ModulusOfElasticity = _ModulusOfElasticity
        End Get
        Set(ByVal Value As Double)
            _ModulusOfElasticity = Value
        End Set
    End Property
    Public Property Abort() As Boolean
        Get
            Abort = _Abort
        End Get
        Set(ByVal Value As Boolean)
            _Abort = Value
        End Set
    End Property

    Public Property BoltMaterial() As Module_BoltMaterial.clsBoltMaterial
        Get
            BoltMaterial = _BoltMaterial
        End Get
        Set(ByVal value As Module_BoltMaterial.clsBoltMaterial)
            _BoltMaterial = value
        End Set
    End Property
#End Region

#Region "Form Code - Methods"
    Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        ' Clearing the name and zeroing both values, here and on the shared bolt material, leaves
        ' the caller with nothing selected; Abort then tells it the dialog was cancelled.
        Material = Nothing
        UltimateStress = 0
        ModulusOfElasticity = 0

        BoltMaterial.Material = Nothing
        BoltMaterial.UltimateStress = 0
        BoltMaterial.ModulusOfElasticity = 0

        Abort = True
        Me.Close()
    End Sub

    Private Sub BoltMatLook_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Try
                If (IsFromSFMenu = False) Then
                    'Show Elasticity data grid
                    lblElasticity.Visible = True
                    lblUnitElasticity.Visible = True
                    txtElasticity.Visible = True
                Else
                    lblElasticity.Visible = False
                    lblUnitElasticity.Visible = False
                    txtElasticity.Visible = False
                End If

                ' Both unit labels use the stress unit text for Units_Form, since elasticity is
                ' converted with the same stress-unit routine.
                lblStress.Text = MecaLibrary.MecaUnits.Unit_Stress.UnitStr(Units_Form)
                lblUnitElasticity.Text = MecaLibrary.MecaUnits.Unit_Stress.UnitStr(Units_Form)
            Catch ex As Exception
                frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
            End Try
        Finally
        End Try

        ' This runs outside the try blocks, so a failed property lookup during load is not caught
        ' here.
        RefreshScrn()
    End Sub


    ''' <summary>
    ''' The table must already have MatName, Stress and Elasticity columns. The row is added to the
    ''' passed table itself, and any failure is rethrown to the caller.
    ''' </summary>
    Public Sub AddRow(ByRef pdt As DataTable, ByVal pMatName As String, ByVal pStress As Double, ByVal pElasticity As Double)
        Dim loDataRow As DataRow = Nothing
        Try
            Try
                'create a new row
                loDataRow = pdt.NewRow()

                'add data to the row
                loDataRow("MatName") = pMatName
                loDataRow("Stress") = Val(pStress)
                loDataRow("Elasticity") = Val(pElasticity)

                'add our row to the table
                pdt.Rows.Add(loDataRow)
            Catch ex As Exception
                Throw ex
            End Try
        Finally
            loDataRow = Nothing
        End Try
    End Sub

    Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        Try

            Material = cmbBoltMatl.Text
            ' GetValFromForm turns the displayed text in Units_Form back into a stored value, the
            ' reverse of SendStrToForm in RefreshScrn.
            UltimateStress = MecaLibrary.MecaUnits.Unit_Stress.GetValFromForm(txtStress.Text, Units_Form, False)
            ModulusOfElasticity = MecaLibrary.MecaUnits.Unit_Stress.GetValFromForm(txtElasticity.Text, Units_Form, False)

            ' These values are copied into the shared object the caller holds. Abort keeps
            ' whatever value LaunchForm seeded.
            BoltMaterial.Material = Material
            BoltMaterial.UltimateStress = UltimateStress
            BoltMaterial.ModulusOfElasticity = ModulusOfElasticity

            Me.Close()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub


    Private Sub StackMatl_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBoltMatl.SelectedIndexChanged
        Try
            RefreshScrn()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub StackMatl_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles cmbBoltMatl.KeyPress
        Try
            ' KeyPress fires before the pressed key reaches the combo text, so RefreshScrn sees
            ' the text as it was before this keystroke.
            Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
            RefreshScrn()
            eventArgs.KeyChar = Chr(KeyAscii)
            ' A zero character code marks the key as handled, so the combo box ignores it.
            If (KeyAscii = 0) Then
                eventArgs.Handled = True
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

#End Region

#Region "Form Code - Subs"


    ''' <summary>
    ''' Takes a material name and values and shows the dialog, but never loads the combo list or
    ''' sets BoltMaterial.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Material As String, ByRef _UltimateStress As Double, ByRef _ModulusOfElasticity As Double, ByVal _Units As String)
        Units_Form = _Units
        Material = _Material
        UltimateStress = _UltimateStress
        ModulusOfElasticity = _ModulusOfElasticity
        ShowDialog()
    End Sub

    ''' <summary>
    ''' Main entry point. It seeds the properties from the caller's bolt material, binds the list,
    ''' picks the starting text and blocks in ShowDialog until OK or Cancel closes the form.
    ''' </summary>
    Public Sub LaunchForm(ByRef _BoltMaterial As Module_BoltMaterial.clsBoltMaterial, ByRef Abort As Boolean, ByVal _Units As String)
        Units_Form = _Units
        BoltMaterial = _BoltMaterial
        Material = BoltMaterial.Material
        UltimateStress = BoltMaterial.UltimateStress
        ModulusOfElasticity = BoltMaterial.ModulusOfElasticity
        Me.Abort = Abort
        BindMaterialSpecification()
        ' An empty or unset name gets a default chosen by unit system: the METRIC text uses
        ' Chr(34) for the inch marks. A saved name replaces the placeholder text that
        ' BindMaterialSpecification left in the combo.
        If Material = "" Or Material = Nothing Then
            If Units_Form = "METRIC" Then
                cmbBoltMatl.Text = "A-325 (0.5" & Chr(34) & " to 1" & Chr(34) & ")"
            Else
                cmbBoltMatl.Text = "Gr 8 (US)"
            End If
        Else
            cmbBoltMatl.Text = Material
        End If
        ShowDialog()
        ' The ByRef parameter hides the property here, so this hands the form's abort flag back to
        ' the caller's variable once the dialog returns.
        Abort = _Abort
    End Sub


    ''' <summary>
    ''' Method to add Bolting material specification in combo box
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BindMaterialSpecification()
        Try
            MaterialFilePath = frmMaterial.MaterialFilePath

            ' When the material file is missing, a frmMaterial instance syncs materials before the
            ' file is read.
            If Not System.IO.File.Exists(MaterialFilePath) Then
                objMaterial = New frmMaterial
                objMaterial.SyncMaterials()
            End If
            ''Creat new Dataset
            dsXML = New DataSet
            ''Read xml file
            dsXML.ReadXml(MaterialFilePath)
            ''Copy xml file table data to datatable
            dtMaterial = dsXML.Tables("MaterialSpecification").Copy


            'Display Bolting material in material specification ONLY
            Dim _BoltingMaterialSpecification As DataRow() = dtMaterial.Select("ProductForm ='Bolting'")
            ' CopyToDataTable throws on an empty row array, so it is only called when bolting rows
            ' exist. Otherwise the full specification table stays bound after the warning.
            If _BoltingMaterialSpecification.Length <> 0 Then
                dtMaterial = _BoltingMaterialSpecification.CopyToDataTable()
            Else
                MessageBox.Show("No Bolt Material are added in database. Please add Bolt Material in the database.", ValretroProjectName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            dtMaterial.DefaultView.RowFilter = Nothing

            ' The data source is cleared before the sorted view is bound, so the display and value
            ' members apply to the new binding.
            cmbBoltMatl.DataSource = Nothing
            ''Sort datatable view in ascending order
            dtMaterial.DefaultView.Sort = "MaterialValue ASC"
            ''Bind datatable view to combo box list
            cmbBoltMatl.DataSource = dtMaterial.DefaultView
            ''Set display member
            cmbBoltMatl.DisplayMember = "MaterialValue"
            ''Set value member
            cmbBoltMatl.ValueMember = "MaterialSpecification_Id"
            ''Set detault text for combo box
            cmbBoltMatl.SelectedIndex = -1
            cmbBoltMatl.Text = ("Select Material Specification")
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub RefreshScrn()
        Try
            Dim sCollarMaterial As String = cmbBoltMatl.Text
            ' Empty combo text is replaced with the A-36 default and the lookup is skipped for
            ' this call.
            If cmbBoltMatl_TextValidation() Then
                Exit Sub
            End If
            objRetrieveMaterialProperties = New MecaLibrary.Meca_Material.RetrieveMaterialProperties(cmbBoltMatl.Text)

            With objRetrieveMaterialProperties
                ' Both looked-up properties are multiplied by 1000 before SendStrToForm formats
                ' them for Units_Form, without the unit suffix.
                txtStress.Text = MecaLibrary.MecaUnits.Unit_Stress.SendStrToForm(.Tensile * 1000, Units_Form, False, False)
                txtElasticity.Text = MecaLibrary.MecaUnits.Unit_Stress.SendStrToForm(.ModulusOfElasticity * 1000, Units_Form, False, False)
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Method to validation Select case material text
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function cmbBoltMatl_TextValidation() As Boolean
        Try
            ' Returns True only after substituting the default, which tells RefreshScrn to stop.
            ' Any other text returns False.
            If cmbBoltMatl.Text.Equals(String.Empty) Then
                cmbBoltMatl.Text = "A-36"
                cmbBoltMatl.Focus()
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw ex
        End Try
    End Function


#End Region


#Region "Launching Material Form Button Events"

    Private Sub btnMaterialDatabase_Click(sender As Object, e As EventArgs) Handles btnMaterialDatabase.Click
        Try
            ' A fresh frmMaterial is shown modally, and the combo list keeps the rows bound at
            ' launch.
            Dim objMaterial As New frmMaterial
            objMaterial.ShowDialog()
            objMaterial = Nothing
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
#End Region

End Class
