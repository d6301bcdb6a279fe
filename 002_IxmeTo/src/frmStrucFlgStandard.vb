' Modal dialog that lets the user pick a structural flange standard and hands bolt diameter,
' elevation and flange dimensions back to the caller. A LaunchForm overload copies the caller's
' values into the public fields, blocks on ShowDialog, then copies the fields back out. Load turns
' those fields into text, and OK_Click parses the text back into them. Choosing a standard toggles
' which inputs are visible and reloads the matching XML table, which is bound to
' cmbNominalPipeSize; picking a size copies that row's dimension columns into the text boxes that
' OK_Click reads. Cancel sets IsCancelFlage and a successful OK clears it.
Imports System.IO
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaUnits
Imports MecaLibrary
Imports MecaLibrary.StrucFlanges
Public Class frmStrucFlgStandard
    ''' <summary>
    ''' These public fields carry values between LaunchForm and the dialog: LaunchForm fills them
    ''' before ShowDialog, Load displays them, OK_Click overwrites them, and LaunchForm reads them
    ''' after the dialog closes.
    ''' </summary>
    Public Dbolt As Double
    Public Elev As Double
    Public _DO As Double
    Public TF As Double
    Public N As Double
    Public DBC As Double
    Public _Units_Form As String
    Public _Elev_Max As Double
    Public _Elev_Min As Double
    Public _Elev_Adj As Double
    Public Const Plate_Flange As String = "Plate Flange"
    Public Const ANSI_B16_Flange As String = "ANSI B16.5 150# Flange"
    Public Const ANSI_B16_SeriesA_Flange As String = "ANSI B16.47 Series A 150# Flange"
    Public Const ANSI_B16_SeriesB_Flange As String = "ANSI B16.47 Series B 150# Flange"
    ''' <summary>
    ''' The XML tables are looked up in the application's base directory, so they must sit next to
    ''' the executable and not in the current working directory.
    ''' </summary>
    Dim ANSI_B16_5_150_FilePath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ANSI_B16_5_150.xml")
    Dim ANSI_SeriesA_FilePath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ANSI_B16.4_Series_A_150.xml")
    Dim ANSI_SeriesB_FilePath As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ANSI_B16.47_Series_B_150.xml")
    Dim dsXML As DataSet
    ''' <summary>
    ''' Holds the table loaded most recently by FillDataTable; the three ANSI standards all share
    ''' this one field.
    ''' </summary>
    Dim dtANSI_150 As DataTable
    Dim dtSNSI_SeriesA As DataTable
    Dim dtSNSI_SeriesB As DataTable
    Public _StrucFlange As New clsStrucFlange

    ''' <summary>
    ''' Unit string given to Unit_Len and Unit_Elev for the labels and for parsing input; LaunchForm
    ''' sets it before ShowDialog so that Load can use it.
    ''' </summary>
    Public Property Units_Form As String
        Get
            Return _Units_Form
        End Get
        Set(value As String)
            _Units_Form = value
        End Set
    End Property

    Public Property Elev_Max As Double
        Get
            Return _Elev_Max
        End Get
        Set(value As Double)
            _Elev_Max = value
        End Set
    End Property

    Public Property Elev_Min As Double
        Get
            Return _Elev_Min
        End Get
        Set(value As Double)
            _Elev_Min = value
        End Set
    End Property

    Public Property Elev_Adj As Double
        Get
            Return _Elev_Adj
        End Get
        Set(value As Double)
            _Elev_Adj = value
        End Set
    End Property

    Public Property StrucFlange As clsStrucFlange
        Get
            Return _StrucFlange
        End Get
        Set(value As clsStrucFlange)
            _StrucFlange = value
        End Set
    End Property

    Private Sub Cancel_Click(eventSender As Object, eventArgs As EventArgs) Handles Cancel.Click
        IsCancelFlage = True
        Close()
    End Sub

    Private Sub StrucFlgStandard_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        Try
            lblLen.Text = Unit_Len.UnitStr(Units_Form)
            lblHeight.Text = Unit_Elev.UnitStr(Units_Form)
            ' A zero elevation counts as unset. The default is half of Elev_Max plus Elev_Adj, for
            ' example 100 / 2 + 5 = 55. When Elev_Max is also zero, a fixed default goes through
            ' Unit_Elev instead.
            If Elev = 0 Then
                If Elev_Max = 0 Then
                    txtElev1.Text = Unit_Elev.SendStrToForm(50, Units_Form, False, False)
                Else
                    ' This value is written directly as a number, without Unit_Elev formatting.
                    txtElev1.Text = (Elev_Max / 2) + Elev_Adj
                End If
            Else
                txtElev1.Text = Unit_Elev.SendStrToForm(Elev, "NONE", False, False)
            End If
            ' A zero bolt diameter counts as unset and is replaced by a fixed default in the
            ' form's units.
            If StrVal(CStr(Dbolt)) = 0 Then
                txtDbolt1.Text = Unit_Len.SendStrToForm(0.75, Units_Form, False, False)
            Else
                txtDbolt1.Text = Unit_Len.SendStrToForm(Dbolt, "NONE", False, False)
            End If
            If StrucFlange.Flangetype Is Nothing Then StrucFlange.Flangetype = Plate_Flange
            txtDbolt1.Focus()
            ' FillCombo must run before cmbStandard.Text is assigned so the item exists. Setting
            ' the text then fires cmbStandard_SelectedIndexChanged, which loads the matching
            ' table. Only after that can the pipe size text match a bound row.
            FillCombo()
            cmbStandard.Text = StrucFlange.Flangetype
            cmbNominalPipeSize.Text = StrucFlange.NonimalPipeSize
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub


    Private Sub OK_Click(eventSender As Object, eventArgs As EventArgs) Handles OK.Click
        Try
            ' Plate flanges take the bolt size from txtDbolt1 and zero the other dimensions. ANSI
            ' flanges read every dimension from the text boxes filled by the pipe size lookup. Any
            ' other text leaves the fields unchanged.
            Select Case cmbStandard.Text
                Case Plate_Flange
                    Dbolt = Unit_Len.GetValFromForm(txtDbolt1.Text, Units_Form, False)
                    Elev = Unit_Elev.GetValFromForm(txtElev1.Text, Units_Form, False)
                    _DO = 0
                    TF = 0
                    N = 0
                    DBC = 0
                Case ANSI_B16_Flange, ANSI_B16_SeriesA_Flange, ANSI_B16_SeriesB_Flange
                    Dbolt = Unit_Len.GetValFromForm(txtDBOLT.Text, Units_Form, False)
                    Elev = Unit_Elev.GetValFromForm(txtElev1.Text, Units_Form, False)
                    _DO = Unit_Len.GetValFromForm(txtDO.Text, Units_Form, False)
                    TF = Unit_Len.GetValFromForm(txtTF.Text, Units_Form, False)
                    N = Unit_Len.GetValFromForm(txtN.Text, Units_Form, False)
                    DBC = Unit_Len.GetValFromForm(txtDBC.Text, Units_Form, False)
            End Select


            ' If CDbl fails here, the fields above are already overwritten; the catch shows the
            ' message and the dialog stays open.
            With StrucFlange
                .Flangetype = cmbStandard.Text
                If Plate_Flange = cmbStandard.Text Then
                    .NonimalPipeSize = 0
                Else
                    .NonimalPipeSize = CDbl(cmbNominalPipeSize.Text)
                End If

            End With
            IsCancelFlage = False
            Me.Close()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub


    Private Sub txtDbolt1_LostFocus(sender As Object, e As EventArgs) Handles txtDbolt1.LostFocus
    End Sub

    Private Sub txtElev1_LostFocus(sender As Object, e As EventArgs) Handles txtElev1.LostFocus

    End Sub

    ' Actually launching the form
    Public Sub Launch_Form(ByRef _Dbolt As Double, ByRef _Elev As Double)
        Dbolt = _Dbolt
        Elev = _Elev
        MyBase.ShowDialog()
        _Dbolt = Dbolt
        _Elev = Elev

    End Sub

    ''' <summary>
    ''' This overload returns nothing through its arguments; callers read the public fields or
    ''' properties after it returns.
    ''' </summary>
    Sub LaunchForm(ByVal _ElevMax As Double, ByVal _ElevMin As Double, ByVal _ElevAdj As Double, _Units As String)
        Units_Form = _Units
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        MyBase.ShowDialog()
    End Sub

    Sub LaunchForm(ByRef _Dbolt As Double, ByRef _Elev As Double, ByVal _ElevMax As Double, ByVal _ElevMin As Double, ByVal _ElevAdj As Double, _Units As String)
        Units_Form = _Units
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        Dbolt = _Dbolt
        Elev = _Elev
        MyBase.ShowDialog()
        _Dbolt = Dbolt
        _Elev = Elev
    End Sub

    ''' <summary>
    ''' _IsFlag presets IsCancelFlage, so closing the window without Cancel or OK leaves that preset
    ''' value. _st replaces StrucFlange for the session and is assigned back afterwards.
    ''' </summary>
    Sub LaunchForm(ByRef _Dbolt As Double, ByRef _Elev As Double, ByRef _DO1 As Double, ByRef _TF As Double, ByRef _N As Double, ByRef _DBC As Double, ByVal _ElevMax As Double, ByVal _ElevMin As Double, ByVal _ElevAdj As Double, _Units As String, ByRef _st As clsStrucFlange, Optional _IsFlag As Boolean = False)
        Units_Form = _Units
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        Dbolt = _Dbolt
        Elev = _Elev
        _DO = _DO1
        TF = _TF
        N = _N
        DBC = _DBC
        StrucFlange = _st
        IsCancelFlage = _IsFlag
        MyBase.ShowDialog()
        _Dbolt = Dbolt
        _Elev = Elev
        _DO1 = _DO
        _TF = TF
        _N = N
        _DBC = DBC
        _st = StrucFlange

    End Sub

    Sub FillCombo()
        Try
            cmbStandard.Items.Clear()
            cmbStandard.Items.Add(Plate_Flange)
            cmbStandard.Items.Add(ANSI_B16_Flange)
            cmbStandard.Items.Add(ANSI_B16_SeriesA_Flange)
            cmbStandard.Items.Add(ANSI_B16_SeriesB_Flange)
            ' Selecting index 0 fires cmbStandard_SelectedIndexChanged, which calls FillDataTable
            ' before the explicit call below. Exceptions are rethrown to the Load handler's
            ' message box.
            cmbStandard.SelectedIndex = 0
            FillDataTable()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub cmbNominalPipeSize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbNominalPipeSize.SelectedIndexChanged
        Try
            ' The filter is built by concatenating the combo text into a quoted string comparison.
            ' Only the first matching row is used, and when nothing matches the text boxes keep
            ' their previous values.
            Dim dataRows() As DataRow = dtANSI_150.Select("NominnalPipeSize= '" & cmbNominalPipeSize.Text & "'")
            If dataRows.Length > 0 Then
                txtDO.Text = dataRows(0)("DO").ToString
                txtTF.Text = dataRows(0)("TF").ToString
                txtN.Text = dataRows(0)("N").ToString
                txtDBC.Text = dataRows(0)("DBC").ToString
                txtDBOLT.Text = dataRows(0)("DBOLT").ToString
            End If


        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub cmbStandard_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbStandard.SelectedIndexChanged
        Try
            ' Plate flanges show only the free bolt input. The ANSI choices show the pipe size
            ' combo instead and also hide the plate bolt input.
            If Plate_Flange = cmbStandard.Text Then
                txtDbolt1.Visible = True
                lblLen.Visible = True
                Label1.Visible = True
            Else
                txtDbolt1.Visible = False
                Label1.Visible = False
            End If
            If ANSI_B16_Flange = cmbStandard.Text Or ANSI_B16_SeriesA_Flange = cmbStandard.Text Or ANSI_B16_SeriesB_Flange = cmbStandard.Text Then
                lblNPaperSize.Visible = True
                cmbNominalPipeSize.Visible = True
                txtDbolt1.Visible = False
                Label1.Visible = False
            Else
                lblNPaperSize.Visible = False
                cmbNominalPipeSize.Visible = False
            End If
            ' Reloads the table for the new standard; rebinding the combo selects its first size,
            ' which refreshes the dimension text boxes.
            FillDataTable()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Public Sub FillDataTable()
        Try
            ' Each call builds a fresh DataSet and reads the file into its "root" table. For
            ' Plate_Flange no case matches, so the previous binding and table stay in place.
            dsXML = New DataSet
            Select Case cmbStandard.Text
                Case ANSI_B16_Flange
                    dsXML.ReadXml(ANSI_B16_5_150_FilePath)
                    dtANSI_150 = dsXML.Tables("root")
                    cmbNominalPipeSize.DataSource = dtANSI_150
                    cmbNominalPipeSize.DisplayMember = "NominnalPipeSize"
                Case ANSI_B16_SeriesA_Flange
                    dsXML.ReadXml(ANSI_SeriesA_FilePath)
                    dtANSI_150 = dsXML.Tables("root")
                    cmbNominalPipeSize.DataSource = dtANSI_150
                    cmbNominalPipeSize.DisplayMember = "NominnalPipeSize"
                Case ANSI_B16_SeriesB_Flange
                    dsXML.ReadXml(ANSI_SeriesB_FilePath)
                    dtANSI_150 = dsXML.Tables("root")
                    cmbNominalPipeSize.DataSource = dtANSI_150
                    cmbNominalPipeSize.DisplayMember = "NominnalPipeSize"
            End Select

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub txtDbolt1_TextChanged(sender As Object, e As EventArgs) Handles txtDbolt1.TextChanged

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    Private Sub lblLen_Click(sender As Object, e As EventArgs) Handles lblLen.Click

    End Sub
End Class
