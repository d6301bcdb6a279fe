' Holds three numeric options and moves them between the object and a text stream, one labeled
' line per value in the fixed order Ft, RatioShear, RatioVer, with ReadOrWrite choosing the
' direction.
Imports MecaLibrary
Imports System.IO

Namespace BribeLor
Public Module Module_EQ_Manual

	Public Class clsEQ_Manual

#Region "Properties"
		'外部に公開するスタイル等のオプション
		Public Property Ft As Double
		Public Property RatioShear As Double
		Public Property RatioVer As Double
#End Region

#Region "Methods(Public)"
		Public Sub SetAll(_Ft As Double, _RatioShear As Double, _RatioVer As Double)
			Ft = _Ft
			RatioShear = _RatioShear
			RatioVer = _RatioVer
		End Sub

#End Region

#Region "Methods(Private)"

#End Region


#Region "Methods(Friend)"
		Public Sub FileIO(ByVal Variable As String, ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String)
			Try
				' Reading and writing share these three calls, so changing their order or label
				' text changes the file layout on both sides.
				LineIO(objSR, objSW, ReadOrWrite, "Ft               : ", Ft, 0)
				LineIO(objSR, objSW, ReadOrWrite, "RatioShear       : ", RatioShear, 0.2)
				LineIO(objSR, objSW, ReadOrWrite, "RatioVer         : ", RatioVer, 1)
			Catch ex As Exception
				Throw ex

			End Try
		End Sub
#End Region

	End Class


End Module
End Namespace
