' Dialog for editing a riser's top and bottom elevations. ShowEditor stores the caller's values
' through the setters, shows the form modally and then returns the riser collection through its
' ByRef argument. On load, both values are written into the text boxes in the caller's unit, and a
' form tracker is started. OK converts the text back, passes both values to the main menu's save
' routine, then clears the riser collection and calls its FileIO with "Open". The change flag is
' raised only if the tracker saw edits.
Imports MecaLibrary
Imports IxmeTo

Namespace ElevationInput
Friend Class RiserElevationDialog
    Inherits System.Windows.Forms.Form

    Private m_LengthUnitStr As String
    ''' <summary>
    ''' Held relative to the bottom elevation: the load step adds the bottom to it, and OK subtracts
    ''' the bottom again.
    ''' </summary>
    Private m_RefLevelX As Double
    Private m_PhysicalLenYgrd As Double
    Private m_PhysicalLenXgrd As Double
    ''' <summary>
    ''' Created here so GetRisers returns a collection even before SetRisers is called.
    ''' </summary>
    Private m_Risers_Coll As New BribeLor.Riser.clsRiser_Collection

    Public _isConfirmed As Boolean = False

    Private m_FormControlTrack As IxmeTo.Tracker_Module.FormControlTracker

    Public Function GetUnitName() As String
        Return (m_LengthUnitStr)
    End Function

    Public Sub SetUnitName(ByVal Value As String)
        m_LengthUnitStr = Value
    End Sub

    Public Function GetTopElevation() As Double
        Return (m_RefLevelX)
    End Function

    Public Sub SetTopElevation(ByVal Value As Double)
        m_RefLevelX = Value
    End Sub

    Public Function GetBaseLevel() As Double
        Return (m_PhysicalLenYgrd)
    End Function

    Public Sub SetBaseLevel(ByVal Value As Double)
        m_PhysicalLenYgrd = Value
    End Sub

    Public Function GetBottomElevation() As Double
        Return (m_PhysicalLenXgrd)
    End Function

    Public Sub SetBottomElevation(ByVal Value As Double)
        m_PhysicalLenXgrd = Value
    End Sub

    Public Function GetRisers() As BribeLor.Riser.clsRiser_Collection
        'Return the collection of risers
        Return (m_Risers_Coll)
    End Function

    Public Sub SetRisers(ByVal Value As BribeLor.Riser.clsRiser_Collection)
        m_Risers_Coll = Value
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        _isConfirmed = True
        Me.Close()
    End Sub

    Private Sub RiserElevationDialog_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            ' The stored top is relative, so the bottom elevation is added for display. For
            ' example, a top of 10 and a bottom of 100 show as 110 once the unit conversion gives
            ' 10.
            txtTop.Text = CStr(CDbl(MecaUnits.Unit_Elev.SendStrToForm(GetTopElevation(), GetUnitName(), False, False)) + GetBottomElevation())
            txtBot.Text = MecaUnits.Unit_Elev.SendStrToForm(GetBottomElevation(), GetUnitName(), False, False)

            lblLen1.Text = MecaUnits.Unit_Elev.UnitStr(GetUnitName())
            lblLen2.Text = MecaUnits.Unit_Elev.UnitStr(GetUnitName())

            ' The tracker is created only while no change is flagged, and marked clean after the
            ' fields are filled. This way the values loaded here do not count as edits.
            If IsDataChanged = False Then
                'Initialize form tracking class
                m_FormControlTrack = New IxmeTo.Tracker_Module.FormControlTracker(Me)
                m_FormControlTrack.MarkAsClean()
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    'OK button
    Private Sub btnOk_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOk.Click

        Static lngMax As Integer
        Static RiserElev As Single
        Static RiserDPVAGL As Single

        Try

            Dim myUnitStr As String

            lngMax = 1

            ' This reverses the load step: with 110 typed and a bottom of 100, RiserElev becomes
            ' 10.
            RiserElev = CSng(MecaUnits.Unit_Elev.GetValFromForm(txtTop.Text, GetUnitName(), False) - GetBottomElevation())
            ' An unchanged bottom field gives 0, since the bottom elevation is subtracted from
            ' itself.
            RiserDPVAGL = CSng(MecaUnits.Unit_Elev.GetValFromForm(txtBot.Text, GetUnitName(), False) - GetBottomElevation())

            myUnitStr = AppState.GlobalState.OutputPath

            Call My.Forms.Mainmenu.SaveAsFile_Click(Nothing, New System.EventArgs(), True, RiserElev, RiserDPVAGL, "", "")

            Me.Close()

            ' The collection is emptied before the "Open" call so the risers it loads do not pile
            ' up on the old entries.
            GetRisers().Clear()

            GetRisers().FileIO("Open", False, 0, 0)

            If IsDataChanged = False Then
                ' The tracker is read under the same condition that created it at load.
                If m_FormControlTrack.IsDirty Then IsDataChanged = True
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    Public Sub ShowEditor(ByVal vRefLevelX As Double, ByVal vPhysicalLenYgrd As Double, ByVal vPhysicalLenXgrd As Double, ByRef vRisers_Coll As BribeLor.Riser.clsRiser_Collection, ByVal vUnitStr As String)

        SetUnitName(vUnitStr)
        SetTopElevation(vRefLevelX)
        SetBaseLevel(vPhysicalLenYgrd)
        SetBottomElevation(vPhysicalLenXgrd)
        SetRisers(vRisers_Coll)

        Me.ShowDialog()

        ' This hands the caller the stored collection, which the OK path may have cleared and
        ' refilled.
        vRisers_Coll = GetRisers()

    End Sub

End Class
End Namespace
