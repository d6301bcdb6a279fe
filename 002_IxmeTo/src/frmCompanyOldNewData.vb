' Shows a dialog that compares the company details stored in Company.ini under the application
' data path with the details the caller passes in, and lets the user keep either set. LaunchForm
' stores the caller's object and shows the form modally. The Load handler reads the file into
' Existing_CompanyInfo and fills two sets of text boxes side by side. The Yes and No handlers
' decide which object LaunchForm returns once the dialog closes. Save writes company data back to
' the file.
Option Explicit On

Imports System.IO
Imports System.Windows
Imports MecaLibrary.MecaFunctions

Public Class frmCompanyOldNewData
    ''' <summary>
    ''' Existing_CompanyInfo holds what Load read from Company.ini. Form_CompanyInfo starts as the
    ''' caller's object, or becomes a clone of the file data after No, and is what LaunchForm
    ''' returns.
    ''' </summary>
    Private Existing_CompanyInfo As New clsCompanyInfo
    Private Form_CompanyInfo As New clsCompanyInfo
    Private _SubFolder As String
    ''' <summary>
    ''' LoadCompanyInfo sets this to the default Company.ini path, and Save reuses it.
    ''' </summary>
    Private FileName As String

    Public Property SubFolder As String
        Get
            Return _SubFolder
        End Get
        Set(value As String)
            _SubFolder = value
        End Set
    End Property

    ''' <summary>
    ''' ShowDialog blocks until a handler closes the form. Because _CompanyInfo is a reference type,
    ''' Yes edits the caller's own object, while No returns a separate clone. Closing the window any
    ''' other way returns the caller's object unchanged.
    ''' </summary>
    Public Function LaunchForm(ByRef _CompanyInfo As clsCompanyInfo, Optional ByVal _SubFolder As String = "BribeLor",
                               Optional IsOldFile As Boolean = False) As clsCompanyInfo
        Form_CompanyInfo = _CompanyInfo
        Me.SubFolder = _SubFolder
        Me.ShowDialog()
        Form_CompanyInfo = Form_CompanyInfo
        Return Form_CompanyInfo
    End Function

    Private Sub LoadCompanyInfo()
        Dim sRead As StreamReader = Nothing
        Dim sWrite As StreamWriter = Nothing
        Try
            Dim iomode As String = "READ"
            iomode = UCase(iomode)

            ' Clearing FileName forces the default path below on every load, so the file read is
            ' always Company.ini in the app data folder.
            FileName = ""

            If (FileName Is Nothing) Or (String.IsNullOrEmpty(FileName)) Then
                FileName = Path.Combine(getAppDataPath(ValretroProjectName) & "\Company.ini")
            End If

            If Not File.Exists(FileName) Then
                ' Creating an empty file on first run lets the StreamReader open without throwing,
                ' and FileIO then reads from an empty stream.
                File.Create(FileName).Dispose()
            End If

            If iomode = "WRITE" Then
                sWrite = New StreamWriter(FileName)
                sRead = Nothing
            Else
                sRead = New StreamReader(FileName)
                sWrite = Nothing
            End If

            Cursor.Current = Cursors.WaitCursor
            ' FileIO fills Existing_CompanyInfo from the reader. In READ mode the writer passed to
            ' it is Nothing.
            If Len(FileName) <> 0 Then
                '   File Has Been Specified
                Existing_CompanyInfo.FileIO(sRead, sWrite, iomode)

                ' When the file gave no name or the caller's name is empty, the same default file
                ' is opened with a second reader and read again into Existing_CompanyInfo.
                ' FileName is kept in Fname and restored afterwards.
                If (Existing_CompanyInfo.CompanyName Is Nothing) Or
                        (String.IsNullOrEmpty(Form_CompanyInfo.CompanyName)) Then
                    Dim Fname As String
                    Fname = FileName
                    FileName = Path.Combine(getAppDataPath(ValretroProjectName) & "\Company.ini")

                    Dim sWrite1 As StreamWriter = Nothing
                    Dim sRead1 As StreamReader

                    If iomode = "WRITE" Then
                        sWrite1 = New StreamWriter(FileName)
                        sRead1 = Nothing
                    Else
                        sRead1 = New StreamReader(FileName)
                        sWrite1 = Nothing

                        Cursor.Current = Cursors.WaitCursor

                        Existing_CompanyInfo.FileIO(sRead1, sWrite1, iomode)

                        Cursor.Current = Cursors.Default
                    End If

                    If sWrite1 IsNot Nothing Then sWrite1.Close()
                    If sRead1 IsNot Nothing Then sRead1.Close()

                    FileName = Fname
                End If
            Else
                MsgBox("No File was selected")
            End If

            ' Exit Sub inside the Try still runs Finally, so the reader is closed on this path
            ' too.
            If Len(FileName) = 0 Or FileName = "*.stk" Or FileName = "*.ini" Then
                MsgBox("You must select 'File-Save As' on the main menu to save the file.  Caution file is not saved.")
                Exit Sub
            End If

            If Len(FileName) = 0 Or FileName = "*.stk" Or FileName = "*.ini" Then
                MsgBox("You must do a 'Save As', file not yet saved")
                Exit Sub
            End If

            Cursor.Current = Cursors.Default
            'Dispose of the file handles, no longer needed

            If sWrite IsNot Nothing Then sWrite.Close()
            If sRead IsNot Nothing Then sRead.Close()

            'dont have a file open for input
        Catch ex As Exception
            Throw ex
        Finally
            ' On the normal path the streams were already closed above, and closing a closed
            ' reader or writer again has no effect. This block matters when an exception or Exit
            ' Sub skips the earlier close.
            If Not (sWrite Is Nothing) Then sWrite.Close()
            If Not (sRead Is Nothing) Then sRead.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes Form_CompanyInfo, not the argument, to FileName. It then writes _Compy to the default
    ''' Company.ini only when FileName is a different path.
    ''' </summary>
    Private Sub Save(ByVal _Compy As clsCompanyInfo)
        Dim sRead As StreamReader = Nothing
        Dim sWrite As StreamWriter = Nothing
        Try

            If (FileName Is Nothing) Or (String.IsNullOrEmpty(FileName)) Then
                FileName = Path.Combine(getAppDataPath(ValretroProjectName) & "\Company.ini")
            End If

            If Not File.Exists(FileName) Then
                File.Create(FileName).Dispose()
            End If

            Dim iomode As String = "WRITE"
            iomode = UCase(iomode)

            Cursor.Current = Cursors.WaitCursor

            If iomode = "WRITE" Then
                ' Opening a StreamWriter on an existing path replaces the file's content, so
                ' FileIO rewrites the whole file.
                sWrite = New StreamWriter(FileName)
                sRead = Nothing
            Else
                sRead = New StreamReader(FileName)
                sWrite = Nothing
            End If

            If FileName <> "*.ini" Or FileName <> "*.Stk" Or FileName <> "*.stk" Then
                Form_CompanyInfo.FileIO(sRead, sWrite, "WRITE")
            End If

            Cursor.Current = Cursors.Default
            'Dispose of the file handles, no longer needed

            If sWrite IsNot Nothing Then sWrite.Close()
            If sRead IsNot Nothing Then sRead.Close()
            'don't have a file open for input


            Dim defaultFile As String
            ' When FileName already equals this default path, the first write covered it, so the
            ' method returns before opening a second writer.
            defaultFile = Path.Combine(getAppDataPath(ValretroProjectName) & "\Company.ini")

            'only write the default file if not the one selected by the user
            If FileName.Equals(defaultFile) Then Exit Sub

            'Don't re-write defaults if we don't have to
            Cursor.Current = Cursors.WaitCursor
            Dim sWrite2 As StreamWriter
            Dim sRead2 As StreamReader
            If iomode = "WRITE" Then
                sWrite2 = New StreamWriter(defaultFile)
                sRead2 = Nothing
            Else
                sRead2 = New StreamReader(defaultFile)
                sWrite2 = Nothing
            End If

            If defaultFile <> "*.ini" Then
                _Compy.FileIO(sRead2, sWrite2, "WRITE")
            End If

            Cursor.Current = Cursors.Default

            If sWrite2 IsNot Nothing Then sWrite2.Close()
            If sRead2 IsNot Nothing Then sRead2.Close()

        Catch ex As Exception
            Throw ex
        Finally
            If sWrite IsNot Nothing Then sWrite.Close()
            If sRead IsNot Nothing Then sRead.Close()
        End Try
    End Sub

    Private Sub frmCompanyOldNewData_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Labels 10 to 13 start hidden. They are shown below only when the matching company name
        ' counts as empty.
        Label10.Visible = False
        Label11.Visible = False
        Label12.Visible = False
        Label13.Visible = False

        ' This must run before the text boxes are filled, because it populates
        ' Existing_CompanyInfo from the file.
        LoadCompanyInfo()

        If Not Existing_CompanyInfo Is Nothing Then
            ' The text boxes named with File show the stored values and the others show the
            ' caller's values, so the user can compare them.
            txtCompanyFile.Text = Existing_CompanyInfo.CompanyName
            txtAddressFile1.Text = Existing_CompanyInfo.CompanyAddress1
            txtAddressFile2.Text = Existing_CompanyInfo.CompanyAddress2
            txtAddressFile3.Text = Existing_CompanyInfo.CompanyAddress3
            txtCityfile.Text = Existing_CompanyInfo.CompanyCity
            txtStateFile.Text = Existing_CompanyInfo.CompanyState
            txtZipCodefile.Text = Existing_CompanyInfo.CompanyZip
        End If

        If Not Form_CompanyInfo Is Nothing Then
            txtCompany.Text = Form_CompanyInfo.CompanyName
            txtAddress1.Text = Form_CompanyInfo.CompanyAddress1
            txtAddress2.Text = Form_CompanyInfo.CompanyAddress2
            txtAddress3.Text = Form_CompanyInfo.CompanyAddress3
            txtCity.Text = Form_CompanyInfo.CompanyCity
            txtState.Text = Form_CompanyInfo.CompanyState
            txtZipCode.Text = Form_CompanyInfo.CompanyZip

        End If
        ' In VB string comparison, Nothing equals "", so a missing name also shows the labels. A
        ' name of two spaces does not.
        If Existing_CompanyInfo.CompanyName = "" Or Existing_CompanyInfo.CompanyName = " " Then
            Label10.Visible = True
            Label11.Visible = True
        End If
        If Form_CompanyInfo.CompanyName = "" Or Form_CompanyInfo.CompanyName = " " Then
            Label12.Visible = True
            Label13.Visible = True
        End If

    End Sub

    Private Sub btnYes_Click(sender As Object, e As EventArgs) Handles btnYes.Click
        ' SetAll copies the edited text boxes into Form_CompanyInfo, which is still the caller's
        ' object, so the caller sees the changes through its own reference as well. The eighth
        ' argument is passed as an empty string.
        Form_CompanyInfo.SetAll(txtCompany.Text, txtAddress1.Text, txtAddress2.Text, txtAddress3.Text, txtCity.Text,
                          txtState.Text, txtZipCode.Text, "")
        Form_CompanyInfo = Form_CompanyInfo
        Me.Close()
    End Sub

    Private Sub btnNo_Click(sender As Object, e As EventArgs) Handles btnNo.Click
        ' Clone gives a separate object, so the caller gets the file values without its own object
        ' being changed.
        Form_CompanyInfo = Existing_CompanyInfo.Clone
        Me.Close()
    End Sub
End Class
