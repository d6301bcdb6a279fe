' Edits a clsRefElevs object: grade elevation, base distance, enclosure elevation, and whether
' plant or absolute elevations are used. A caller uses one of the LaunchForm overloads, which
' stores the object and a units string, shows or hides the enclosure controls, and opens the form
' modally. Load converts the stored values into display text through Unit_Elev. Each text change
' refreshes the two option captions. OK converts the text back into the same object and sets
' IsDataChanged when the control tracker reports edits.
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.Meca_RefElevs

Public Class frmRefElevs

    ''' <summary>
    ''' Units key passed to Unit_Elev both to format the text boxes and to parse them back, so
    ''' display and stored values use the same units.
    ''' </summary>
    Public Property Units_Form() As String
        Get
            Return _Units_Form
        End Get
        Set(ByVal value As String)
            _Units_Form = value
        End Set
    End Property
    Private _Units_Form As String

    ''' <summary>
    ''' The object under edit; OK writes straight into it, so the caller's instance changes with no
    ''' copy-back step.
    ''' </summary>
    Public Property RefElevs() As clsRefElevs
        Get
            Return _RefElevs
        End Get
        Set(ByVal value As clsRefElevs)
            _RefElevs = value
        End Set
    End Property
    Private _RefElevs As clsRefElevs
    Public Property Elev_Max() As Double
        Get
            Return _Elev_Max
        End Get
        Set(ByVal value As Double)
            _Elev_Max = value
        End Set
    End Property
    Private _Elev_Max As Double
    Public Property Elev_Min() As Double
        Get
            Return _Elev_Min
        End Get
        Set(ByVal value As Double)
            _Elev_Min = value
        End Set
    End Property
    Private _Elev_Min As Double

    Public Property Elev_Adj() As Double
        Get
            Return _Elev_Adj
        End Get
        Set(ByVal value As Double)
            _Elev_Adj = value
        End Set
    End Property
    Private _Elev_Adj As Double

    Public Sub LaunchForm(ByRef _RefElevs As clsRefElevs,
                          ByVal _Elev_Max As Double,
                          ByVal _Elev_Min As Double,
                          ByVal _Elev_Adj As Double, ByVal _Units As String, Optional ByVal ShowEncl As Boolean = True)
        RefElevs = _RefElevs
        Units_Form = _Units
        Elev_Max = _Elev_Max
        Elev_Min = _Elev_Min
        Elev_Adj = _Elev_Adj
        ' ShowEncl hides only the enclosure controls; OK still parses txtEncl into Encl_Elev while
        ' they are hidden.
        lblShield.Visible = ShowEncl
        lblShield1.Visible = ShowEncl
        lblEncl.Visible = ShowEncl
        txtEncl.Visible = ShowEncl
        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Public flag for the caller to read after ShowDialog returns; only btnCancel sets it, and
    ''' nothing here clears it.
    ''' </summary>
    Public Cancel As Boolean = False
    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        ' Cancel writes nothing to RefElevs, because values are copied into the object only in
        ' btnOk_Click.
        Cancel = True
        Me.Close()
    End Sub

    Private Sub WindOtherMenu_Load(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            With RefElevs
                ' Setting these Text properties raises the TextChanged handlers, which call
                ' UpdatePlantEl while the form is still loading.
                txtGrade.Text = Unit_Elev.SendStrToForm(.Grade_Elev, Units_Form, False, False)
                lblGrade.Text = Unit_Elev.UnitStr(Units_Form)
                txtRef.Text = Unit_Elev.SendStrToForm(.Base_Dist, Units_Form, False, False)
                lblRef.Text = Unit_Elev.UnitStr(Units_Form)
                txtEncl.Text = Unit_Elev.SendStrToForm(.Encl_Elev, Units_Form, False, False)
                lblEncl.Text = Unit_Elev.UnitStr(Units_Form)
                optPlantElev.Checked = .Plant_Elevs
                UpdatePlantEl()
            End With
            UpdatePlantEl()

            ' The tracker is created after every control is filled, so the loaded values count as
            ' the clean baseline and later typing marks the form dirty.
            If IsDataChanged = False Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If
        Catch Ex As Exception
            frmCustomMessage.ShowCustomMessage(Ex, Ex.Message,
                                               ValretroProjectName, Me)
        End Try

    End Sub

    Private _ControlTracker As FormControlTracker

    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click
        Try
            Dim _RefElevs_KeepVals As clsRefElevs = RefElevs.Clone()
            With RefElevs
                .Base_Dist = Unit_Elev.GetValFromForm(txtRef.Text, Units_Form, False)
                .Encl_Elev = Unit_Elev.GetValFromForm(txtEncl.Text, Units_Form, False)
                .Grade_Elev = Unit_Elev.GetValFromForm(txtGrade.Text, Units_Form, False)
                .Plant_Elevs = optPlantElev.Checked
                Dim _Elev_Adj_Ot As Double
                ' Mirrors the caption text: in plant mode the bottom of the structure sits at
                ' grade plus base distance (grade 100 + base 2 = 102); in absolute mode it sits at
                ' 0.
                If .Plant_Elevs = True Then
                    _Elev_Adj_Ot = .Grade_Elev + .Base_Dist
                Else
                    _Elev_Adj_Ot = 0
                End If
                ' The form closes only when the stored base distance equals a second conversion of
                ' the same txtRef text.
                If .Base_Dist = Unit_Elev.GetValFromForm(txtRef.Text, Units_Form, False) Then
                    Me.Close()
                End If
            End With

            ' A tracker exists whenever IsDataChanged was False at load, and the flag is only
            ' raised here, never lowered.
            If IsDataChanged = False Then
                If _ControlTracker.IsDirty = True Then
                    IsDataChanged = True
                End If
            End If

        Catch Ex As Exception
            frmCustomMessage.ShowCustomMessage(Ex, Ex.Message,
                                               ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Each of the three text handlers refreshes the captions as the user types, so the shown
    ''' bottom elevation follows the current entries.
    ''' </summary>
    Private Sub txtRef_TextChanged(sender As Object, e As EventArgs) Handles txtRef.TextChanged
        Try
            UpdatePlantEl()
        Catch Ex As Exception
            frmCustomMessage.ShowCustomMessage(Ex, Ex.Message,
                                               ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub txtEncl_TextChanged(sender As Object, e As EventArgs) Handles txtEncl.TextChanged
        Try
            UpdatePlantEl()
        Catch Ex As Exception
            frmCustomMessage.ShowCustomMessage(Ex, Ex.Message,
                                               ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub txtGrade_TextChanged(sender As Object, e As EventArgs) Handles txtGrade.TextChanged
        Try
            UpdatePlantEl()
        Catch Ex As Exception
            frmCustomMessage.ShowCustomMessage(Ex, Ex.Message,
                                               ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub txtGrade_LostFocus(sender As Object, e As EventArgs) Handles txtGrade.LostFocus
    End Sub
    Private Sub txtRef_LostFocus(sender As Object, e As EventArgs) Handles txtRef.LostFocus
    End Sub
    Private Sub txtEncl_LostFocus(sender As Object, e As EventArgs) Handles txtEncl.LostFocus
    End Sub

    ''' <summary>
    ''' Short overload with no elevation limits. After the dialog closes, it hands RefElevs back
    ''' through the ByRef argument.
    ''' </summary>
    Public Sub LaunchForm(ByRef _RefElevs As clsRefElevs, ByVal _Units As String, Optional ByVal ShowEncl As Boolean = True)
        Units_Form = _Units
        RefElevs = _RefElevs
        lblShield.Visible = ShowEncl
        lblShield1.Visible = ShowEncl
        lblEncl.Visible = ShowEncl
        txtEncl.Visible = ShowEncl
        Me.ShowDialog()
        _RefElevs = RefElevs
    End Sub
    Private Sub UpdatePlantEl()
        Try
            ' Val reads the leading number of each raw text and gives 0 for empty or non-numeric
            ' text, so "10" and "95.5" give Str(105.5) = " 105.5" (Str adds a leading space for
            ' positive values).
            Dim _Elev_Adj_Str As String = Str(Val(txtRef.Text) + Val(txtGrade.Text))
            Dim _Units_Str As String = Unit_Elev.UnitStr(Units_Form)

            optPlantElev.Text = "Plant Elevations:  Bottom of Structure is " +
                _Elev_Adj_Str + " " + _Units_Str
            optAbsoluteElev.Text = "Absolute Elevations: Bottom of Structure is 0 " +
                _Units_Str
        Catch ex As Exception
            ' Rethrows to the calling handler, whose catch block shows the message.
            Throw ex
        End Try
    End Sub

End Class
