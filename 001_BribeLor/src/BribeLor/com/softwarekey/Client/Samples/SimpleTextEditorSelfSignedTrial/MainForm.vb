' Holds the licensing and editing state of a text editor form. It keeps a license key, validity
' and trial flags that both start False, a file-dialog filter and its index, and UTF-8 as the
' default encoding. The two read-only properties simply return their backing fields.
Imports System.IO

Namespace BribeLor.com.softwarekey.Client.Samples.SimpleTextEditorSelfSignedTrial
Public Class MainForm
#Region " Member Variables "

	Private liceKey As String = ""
	Private liceValid As Boolean = False
	
	Private fileOpenDocumentFilter As String() = { "" }
	Private fileOpenFilterIndex As Integer = 0


	Private currentEncoding As System.Text.Encoding = System.Text.Encoding.UTF8

	''' <summary>
	''' Both paths are built from the folder of the running executable, so the license and key files
	''' are found beside the program whatever the current working directory is.
	''' </summary>
	Private licenseFilename As String = IO.Path.Combine(IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath), "SimpleTextEditorSelfSignedTrialLicense.key")
	Private publicKeyFilename As String = IO.Path.Combine(IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath), "RootPublicKey.dat")

	Private _isLicenseValid As Boolean = False

	Private _isTrial As Boolean = False
#End Region

	Public ReadOnly Property IsTrial As Boolean
		Get
			Return _isTrial
		End Get
	End Property

	Public ReadOnly Property IsLicenseValid As Boolean
		Get
			Return _isLicenseValid
		End Get
	End Property
End Class
End Namespace
