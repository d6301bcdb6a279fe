Imports System.Net
Imports System.IO
Imports IxmeTo
Imports AppState

Namespace BribeLor
''' <summary>
''' Dialog that copies a remote file to disk in chunks of up to 1000 bytes and updates the progress
''' bar and labels between reads, so the user can cancel partway.
''' </summary>
Public Class frmDownload
    Private fc As String
    Private User As String
    Private Pwd As String
    ''' <summary>
    ''' Set only by btnCancel_Click. The read loops check it after each chunk, so a cancel takes
    ''' effect between reads, not during one.
    ''' </summary>
    Private bCancel As Boolean

	''' <summary>
	''' Setting download address
	''' </summary>
	Private Sub frmDownload_Load(sender As Object, e As EventArgs) Handles Me.Load
		Dim arrTmp(10) As String

		Try

			bCancel = False

			'Setting output directory
			GlobalState.ExecutablePath = Application.StartupPath
			GlobalState.ExecutablePath &= "\"

			'Identifying file type (FTP or HTTP)
			If arrTmp(0).Substring(0, 4) = "http" Then
				'Servers do not require login info
			Else
				fc = "ftp://"
			End If

			'Setting information for Server
			'----------------------------------------
			fc &= arrTmp(0) 'server
			fc &= arrTmp(2) 'filename
			'----------------------------------------

			'Ensuring passwords exist (if not, FTP needed)
			'----------------------------------------
			'Ftp always
			If arrTmp(0).Substring(0, 4) <> "http" Then
				fc = "ftp://"
			End If
			' A non-empty user name at index 3 builds the address with the login and password
			' ahead of the server. Otherwise only the server and file name are used.
			If arrTmp(3) <> "" Then
				'Case of FTP with specific login and password
				fc = fc & arrTmp(3) & Resources2.StringTable.GetString(59726) & arrTmp(4) & Resources2.StringTable.GetString(49854) & arrTmp(0) & Resources2.StringTable.GetString(59726) & arrTmp(1) & arrTmp(2)
			Else
				'Case of either anonymous FTP or HTTP
				fc &= arrTmp(0)
				fc &= arrTmp(2)
			End If
			' Stored as given, including empty strings.
			User = arrTmp(3)
			Pwd = arrTmp(4)
			'----------------------------------------

		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

	''' <summary>
	''' Chunking download from Web
	''' </summary>
	Private Sub frmDownload_Shown(sender As Object, e As EventArgs) Handles Me.Shown
		Try
			If DownloadChunksHttp() = False Then
				'Tried, but failed
				Me.DialogResult = Windows.Forms.DialogResult.Cancel
			Else
				Me.DialogResult = System.Windows.Forms.DialogResult.OK
			End If
			Me.Dispose()

			If DownloadChunksFtp() = False Then
				'Tried, but failed
				Me.DialogResult = Windows.Forms.DialogResult.Cancel
			Else
				Me.DialogResult = System.Windows.Forms.DialogResult.OK
			End If
			Me.Dispose()
		Catch ex As Exception
			frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
		End Try
	End Sub

	''' <summary>
	''' Download using HTTP (anonymous)
	''' </summary>
	''' <remarks>It is possible that progress updates can be done while downloading (therefore use of a chunk download)</remarks>
	Public Function DownloadChunksHttp() As Boolean
		Dim fs As New FileStream(GlobalState.ExecutablePath, FileMode.Create)            'File to write download to
		Dim bytBuff(999) As Byte                                                        'Read from stream array
		Dim intRead As Integer
		Dim request As System.Net.HttpWebRequest
		Dim response As System.Net.HttpWebResponse

		Try
			'Initial response so we can get the length
			request = CType(System.Net.HttpWebRequest.Create(fc), HttpWebRequest)
			' The length of this response sets the progress bar maximum below. ProgressBar rejects
			' a negative Maximum, so the length must be known and must fit in an Integer.
			response = CType(request.GetResponse(), HttpWebResponse)

			'Stream that gets file being read
			Dim ns As Stream = request.GetResponse().GetResponseStream()

			'Setting progress bar's maximum
			prgProgress.Maximum = response.ContentLength                                'Set PromptBar's maximum to ContentLength

			'Print size of file to download
			lblToDownload.Text = response.ContentLength \ 1000 & " kb"                      'Indicator of the to-be-downloaded file's size

			'Loop to keep reading while we there are bytes to read.
			Do
				' Read may return fewer than 1000 bytes. It returns 0 only at the end of the
				' stream, which is what ends the loop.
				intRead = ns.Read(bytBuff, 0, 1000)                                         'Read at most 1000 bytes
				fs.Write(bytBuff, 0, intRead)                                               'Write the data out to the stream
				' ProgressBar throws if Value goes above Maximum, so the sum is checked before
				' adding.
				If (prgProgress.Value + intRead <= prgProgress.Maximum) = True Then         'If PromptBar's value and amount of bytes read from the
					'stream are less than or equal to the set maximum
					prgProgress.Value += intRead                                            'Add intRead to the value of the progress bar
					' This label divides by 1024 while the total label divides by 1000. For
					' 2,048,000 bytes this one reaches 2000 kb against a total of 2048 kb.
					lblDownloaded.Text = prgProgress.Value \ 1024 & " kb"                   'Update download status
				Else                                                                        'Else (hence they're both equal)
					' Reached when more bytes arrive than the announced length. The bar stays at
					' Maximum, and the downloaded label keeps its last value.
					prgProgress.Value = prgProgress.Maximum                                 'Set the progress bar's value to the maximum
				End If
				' Runs the pending Cancel click on this same thread. Without it bCancel could not
				' become True until the loop ends.
				Application.DoEvents     'Have the thread stay responsive

				'Loop until intRead equals 0 (i.e. no bytes read) or bCancel equals True
			Loop Until (intRead = 0) Or (bCancel = True)

			'Close streams
			request.Abort()
			ns.Close()
			fs.Close()

			' False means only a cancel. Failures leave through the Catch instead.
			If bCancel Then
				Return (False)
			Else
				Return (True)
			End If

		Catch ex As Exception
			Throw ex
		End Try
	End Function

	''' <summary>
	''' Download using FTP (possible login)
	''' </summary>
	''' <remarks>It is possible that progress updates can be done while downloading (therefore use of a chunk download)</remarks>
	Public Function DownloadChunksFtp() As Boolean
		' FileMode.Create replaces any existing file at this path.
		Dim fs As New FileStream(GlobalState.ExecutablePath, FileMode.Create)            'File to write download to
		Dim bytBuff(999) As Byte                                                        'Variable to read from stream the file we want
		Dim intRead As Integer                                                          'Amount of bytes read from the stream each iteration
		Dim intDownloaded As Integer                                                    'Total amount of bytes downloaded, increases by the value of intRead with each loop
		Dim request As System.Net.FtpWebRequest
		Dim response As System.Net.FtpWebResponse

		Try
			'Initial response so we can get the length
			request = CType(System.Net.WebRequest.Create(fc), FtpWebRequest)
			response = CType(request.GetResponse(), FtpWebResponse)

			'Stream that gets file being read
			Dim ns As Stream = request.GetResponse().GetResponseStream()

			'Setting progress bar's maximum
			'In FTP, the server might not give a value
			If response.ContentLength > 0 Then
				prgProgress.Maximum = response.ContentLength                                'Set PromptBar's maximum to ContentLength
				'Print size of file to download
				lblToDownload.Text = response.ContentLength \ 1000 & " kb"                      'Indicator of the to-be-downloaded file's size
			Else
				' A Maximum of 0 marks an unknown length. The loop then counts bytes in
				' intDownloaded instead of moving the bar.
				prgProgress.Maximum = 0
				lblToDownload.Text = ""
				intDownloaded = 0
			End If

			'Loop to keep reading while we there are bytes to read.
			Do
				intRead = ns.Read(bytBuff, 0, 1000)                                         'Read at most 1000 bytes
				fs.Write(bytBuff, 0, intRead)                                               'Write the data out to the stream

				If prgProgress.Maximum > 0 Then
					If (prgProgress.Value + intRead <= prgProgress.Maximum) = True Then         'If PromptBar's value and amount of bytes read from the
						'stream are less than or equal to the set maximum
						prgProgress.Value += intRead                                            'Add intRead to the value of the progress bar
						lblDownloaded.Text = prgProgress.Value \ 1024 & " kb"                   'Update download status
					Else                                                                        'Else (hence they're both equal)
						prgProgress.Value = prgProgress.Maximum                                 'Set the progress bar's value to the maximum
					End If
				Else
					' Integer counter, so a transfer larger than Integer.MaxValue bytes overflows
					' here.
					intDownloaded += intRead
					lblDownloaded.Text = intDownloaded \ 1024 & " kb"                   'Update download status
				End If
				Application.DoEvents     'Have the thread stay responsive

				'Loop until intRead equals 0 (i.e. no bytes read) or bCancel equals True
			Loop Until (intRead = 0) Or (bCancel = True)

			'Close streams
			request.Abort()
			ns.Close()
			fs.Close()

			If bCancel Then
				Return (False)
			Else
				Return (True)
			End If

		Catch ex As Exception
			Throw ex
		End Try
	End Function

	''' <summary>
	''' Abort process
	''' </summary>
	Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
		' Disabling the button stops further clicks. The chunk being read still completes before
		' the loop sees the flag.
		bCancel = True
		btnCancel.Enabled = False
	End Sub
End Class
End Namespace
