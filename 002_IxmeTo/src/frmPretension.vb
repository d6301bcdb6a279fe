' Dialog that sets every guy wire's pretension to a percentage of its breaking strength. Callers
' open it through LaunchForm, which stores the guy system, units string and guy wire form, then
' shows it modally. On OK, the percentage in PT is applied to each grid row's breaking strength
' and written to that row's pretension cell. Where guy sets exist, the value is also converted
' into the matching guy set. A control tracker created on load decides whether the shared
' IsDataChanged flag is raised.
Imports MecaLibrary
Imports MecaLibrary.Module_Guys

#Region "Guy Wire Pretension Form \ Module"
Public Class frmPretension

#Region "Titled: Public Accessor Declarations"
    Private _Units_Form As String
    Public Property Units_Form As String
        Get
            Return _Units_Form
        End Get
        Set(value As String)
            _Units_Form = value
        End Set
    End Property

    Private _Guys As clsGuySys
    Public Property Guys As clsGuySys
        Get
            Return _Guys
        End Get
        Set(value As clsGuySys)
            _Guys = value
        End Set
    End Property

    Private _GuyWire As frmGuyWire
    Public Property GuyWire As frmGuyWire
        Get
            Return _GuyWire
        End Get
        Set(value As frmGuyWire)
            _GuyWire = value
        End Set
    End Property

    Private _ControlTracker As FormControlTracker
#End Region

#Region "Titled: User Defined Pub - Module Level Code "

    Private Sub Pretens_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' Default is 6 percent, so a row with breaking strength 200 gets a pretension of 12.
        PT.Text = "6"

        ' The tracker is built only while no change is pending, matching the check in OK_Click.
        If Not IsDataChanged Then
            _ControlTracker = New FormControlTracker(Me)
            _ControlTracker.MarkAsClean()
        End If

    End Sub

    Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK.Click
        Try

            ' LastRow is NumGuys capped at the grid row count, or every grid row when NumGuys is
            ' zero; e.g. NumGuys 5 with 3 rows gives 3.
            Dim LastRow As Integer
            If Guys.NumGuys > 0 Then
                LastRow = Guys.NumGuys
            Else
                LastRow = GuyWire.dgvGuyWireInfo.Rows.Count
            End If
            If Guys.NumGuys > GuyWire.dgvGuyWireInfo.Rows.Count Then LastRow = GuyWire.dgvGuyWireInfo.Rows.Count

            For i As Integer = 1 To LastRow

                Dim G As clsGuySet = Nothing
                ' Loop counter is 1-based while grid rows and GuySets are 0-based; with no guy
                ' sets only the grid is updated.
                If Guys.GuySets.Count > 0 Then G = Guys.GuySets(i - 1)

                GuyWire.dgvGuyWireInfo.Rows(i - 1).Cells("dgvfPreten").Value = MecaRTB.FmtStr((StrVal(PT.Text) / 100) * StrVal(GuyWire.dgvGuyWireInfo.Rows(i - 1).Cells("dgvfBrStr").Value), 3, 1)
                ' The guy set reads back the formatted grid text, so it keeps the grid's rounding,
                ' converted from Units_Form.
                If G IsNot Nothing Then G.Pretension = MecaUnits.Unit_Force_Big.GetValFromForm(GuyWire.dgvGuyWireInfo.Rows(i - 1).Cells("dgvfPreten").Value, Units_Form, False)

            Next i

            GuyWire.Refresh()

            If Not IsDataChanged Then
                If _ControlTracker.IsDirty Then
                    IsDataChanged = True
                End If
            End If

            Me.Close()

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
#End Region

#Region "Titled:  Pub Code fragments - Cable Pretension"
    ''' <summary>
    ''' Open the form through this method, because OK_Click needs Guys, GuyWire and Units_Form set
    ''' beforehand.
    ''' </summary>
    Sub LaunchForm(ByRef _Guys As clsGuySys, _Units As String, _GuyWire As frmGuyWire)
        Units_Form = _Units
        GuyWire = _GuyWire
        Guys = _Guys
        Me.ShowDialog()
    End Sub
#End Region
End Class
#End Region
