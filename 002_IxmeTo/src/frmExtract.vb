' Shows a top and bottom elevation in the caller's chosen units, shifted by an adjustment, and on
' OK converts the typed text back to unadjusted values. The caller must set Units_Form, Elev_Max
' and Elev_Adj before the form loads, because Load reads them. Load also snapshots the controls so
' that OK can raise the shared IsDataChanged flag if the user edited anything.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports MecaLibrary.MecaUnits

Partial Public Class frmExtract

	Private _Units_Form As String
	Private _Elev_Max As Double
	Private _Elev_Min As Double
	Private _Elev_Adj As Double

	Private _ControlTracker As FormControlTracker

	Public Property Units_Form() As String
		Get
			Return _Units_Form
		End Get
		Set(ByVal value As String)
			_Units_Form = value
		End Set
	End Property

	Public Property Elev_Max() As Double
		Get
			Return _Elev_Max
		End Get
		Set(ByVal value As Double)
			_Elev_Max = value
		End Set
	End Property

	Public Property Elev_Min() As Double
		Get
			Return _Elev_Min
		End Get
		Set(ByVal value As Double)
			_Elev_Min = value
		End Set
	End Property

	Public Property Elev_Adj() As Double
		Get
			Return _Elev_Adj
		End Get
		Set(ByVal value As Double)
			_Elev_Adj = value
		End Set
	End Property

	Private Sub Cancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cancel.Click
		Me.Close()
	End Sub

	Private Sub Extract_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try

			' Shown values include the adjustment: with Elev_Max 30 and Elev_Adj 100, the top box
			' shows 130 and the bottom box shows 100, the adjusted zero.
			txtTop.Text = Unit_Elev.SendStrToForm(Elev_Max + Elev_Adj, Units_Form, False, False)
			txtBot.Text = Unit_Elev.SendStrToForm(Elev_Adj, Units_Form, False, False)

			lblLen1.Text = Unit_Elev.UnitStr(Units_Form)
			lblLen2.Text = Unit_Elev.UnitStr(Units_Form)

			If Not IsDataChanged Then
				' The tracker is built only while no change is recorded yet; once IsDataChanged is
				' true there is nothing left to detect.
				_ControlTracker = New FormControlTracker(Me)
				_ControlTracker.MarkAsClean()
			End If

		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

	Private Sub OK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OK.Click
		Static okPressed As Integer
		Static topElev As Single
		Static botElev As Single
		okPressed = 1
		Try
			' Removes the adjustment added at load, so typing 130 with Elev_Adj 100 gives 30.
			topElev = CSng(Unit_Elev.GetValFromForm(txtTop.Text, Units_Form, False) - Elev_Adj)
			botElev = CSng(Unit_Elev.GetValFromForm(txtBot.Text, Units_Form, False) - Elev_Adj)

			' Tracking if data changed
			If Not IsDataChanged Then
				If _ControlTracker.IsDirty Then
					IsDataChanged = True
				End If
			End If
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
			Exit Sub
		End Try
	End Sub

End Class
