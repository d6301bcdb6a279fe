' Shows a dialog for editing a company's name, three address lines, city, state, ZIP code and logo
' image. The data lives in a clsCompanyInfo object, which is read from and written to a file
' through its FileIO method. A caller runs LaunchForm, which stores the object, the app-data
' subfolder and, in one overload, a file name, then shows the form modally. On load the controls
' are filled from the object, or from the file when the object has no company name, and a
' FormControlTracker records that state as clean. OK copies the controls back into the object with
' SetAll, saves it, and sets IsDataChanged if the tracker saw edits.
Imports System.IO
Imports IxmeTo.Module_GeneralInfo
Public Class frmCompanyInfo
    ''' <summary>
    ''' Working copy that the dialog shows and edits. LaunchForm replaces this default instance with
    ''' the caller's object, and SetAll writes the controls into it on OK.
    ''' </summary>
    Dim Form_CompanyInfo As clsCompanyInfo = New clsCompanyInfo
    Dim IsLoading As Boolean = False, IsOkClick As Boolean = False
    Private _Filename As String
    Private _SubFolder As String
    ''' <summary>
    ''' Set during load when the supplied object has no company name. It makes the load read the
    ''' file and overwrite the controls.
    ''' </summary>
    Private _IsNameNothing As Boolean
    ''' <summary>
    ''' Snapshot of the controls taken after loading. btnOk_Click asks it whether anything was
    ''' edited.
    ''' </summary>
    Private _ControlTracker As FormControlTracker

    Public Property Filename() As String
        Get
            Return _Filename
        End Get
        Set(ByVal Value As String)
            _Filename = Value
        End Set
    End Property

    Friend ReadOnly Property getAppDataPath As String
        Get
            ' With the default SubFolder this gives %APPDATA%\BribeLor. There is no trailing
            ' separator, so callers add "\Company.ini".
            Return System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData).ToString + "\" + SubFolder
        End Get
    End Property

    Public Property SubFolder() As String
        Get
            Return _SubFolder
        End Get
        Set(ByVal Value As String)
            _SubFolder = Value
        End Set
    End Property

    Public Property IsNameNothing() As Boolean
        Get
            Return _IsNameNothing
        End Get
        Set(ByVal Value As Boolean)
            _IsNameNothing = Value
        End Set
    End Property

    ''' <summary>
    ''' The ByRef parameter is never reassigned here, so an object returned by frmCompanyOldNewData
    ''' replaces only this form's field. Filename is not set here, so loading and saving fall back
    ''' to Company.ini under the subfolder unless Filename was set earlier.
    ''' </summary>
    Public Sub LaunchForm(ByRef _CompanyInfo As clsCompanyInfo, Optional ByVal _SubFolder As String = "BribeLor", Optional ByVal _IsOldFile As Boolean = False)
        Form_CompanyInfo = _CompanyInfo
        SubFolder = _SubFolder
        IsOldFile = _IsOldFile
        If _IsOldFile Then
            Dim CompanyInfo As New frmCompanyOldNewData
            Form_CompanyInfo = CompanyInfo.LaunchForm(Form_CompanyInfo, SubFolder, True)
        End If
        Me.ShowDialog()
        IsOldFile = IsOldFile
    End Sub

    ''' <summary>
    ''' Opens the dialog on an explicit file and skips the old-data step. An empty file name still
    ''' falls back to Company.ini under the subfolder.
    ''' </summary>
    Public Sub LaunchForm(ByVal _filename As String, ByRef _CompanyInfo As clsCompanyInfo, Optional ByVal _SubFolder As String = "BribeLor")
        Filename = _filename
        Form_CompanyInfo = _CompanyInfo
        SubFolder = _SubFolder
        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Fills Form_CompanyInfo from Filename, which defaults to Company.ini in the app-data
    ''' subfolder. X is set to READ, so the reader branch is taken. If the read leaves the company
    ''' name empty, it reads again from the default Company.ini and then restores Filename, so a
    ''' later Save still targets the caller's file.
    ''' </summary>
    Private Sub LoadCompanyInfo()
        Dim fileout As StreamWriter = Nothing
        Dim filein As StreamReader = Nothing
        Try
            Dim X As String
            X = "READ"
            X = UCase(X)
            If Filename Is Nothing Or String.IsNullOrEmpty(Filename) Then
                Filename = Path.Combine(getAppDataPath + "\Company.ini")
            End If
            If Not (File.Exists(Filename)) Then
                ' Creating an empty file stops the StreamReader below from throwing when nothing
                ' has been saved yet. Dispose releases the handle that File.Create opens.
                File.Create(Filename).Dispose()
            End If
            If X = "WRITE" Then
                fileout = New StreamWriter(Filename)
                filein = Nothing
            Else
                filein = New StreamReader(Filename)
                fileout = Nothing
            End If
            Cursor.Current = Cursors.WaitCursor
            If Len(Filename) <> 0 Then
                Form_CompanyInfo.FileIO(filein, fileout, X)
                ' When the chosen file gives no name, the defaults in the app-data Company.ini are
                ' used instead. If Filename already is that file, it is simply read a second time.
                If Form_CompanyInfo.CompanyName Is Nothing Or String.IsNullOrEmpty(Form_CompanyInfo.CompanyName) Then
                    Dim tmpFileName As String = Filename
                    Filename = Path.Combine(getAppDataPath + "\Company.ini")
                    Dim tmpFileOut As StreamWriter
                    Dim tmpFileIn As StreamReader
                    If X = "WRITE" Then
                        tmpFileOut = New StreamWriter(Filename)
                        tmpFileIn = Nothing
                    Else
                        tmpFileIn = New StreamReader(Filename)
                        tmpFileOut = Nothing
                        Cursor.Current = Cursors.WaitCursor
                        Form_CompanyInfo.FileIO(tmpFileIn, tmpFileOut, X)
                        Cursor.Current = Cursors.Default
                    End If
                    If tmpFileOut IsNot Nothing Then
                        tmpFileOut.Close()
                    End If
                    If tmpFileIn IsNot Nothing Then
                        tmpFileIn.Close()
                    End If
                    Filename = tmpFileName
                End If

            Else

                MsgBox("No File was selected")

            End If

            If Len(Filename) = 0 Or Filename = "*.stk" Or Filename = "*.ini" Then
                MsgBox("You must select 'File-Save As' on the main menu to save the file.  Caution file is not saved.")
                ' Exit Sub here still runs the Finally block, so the streams opened above are
                ' closed.
                Exit Sub

            End If

            If Len(Filename) = 0 Or Filename = "*.stk" Or Filename = "*.ini" Then
                MsgBox("You must do a 'Save As', file not yet saved")
                Exit Sub

            End If

            Cursor.Current = Cursors.Default

            If fileout IsNot Nothing Then
                fileout.Close()

            End If

            If filein IsNot Nothing Then
                filein.Close()

            End If
        Catch ex As Exception
            ' Errors reach the handler in frmCompanyInfo_Load, which shows them with
            ' frmCustomMessage.
            Throw ex
        Finally
            If fileout IsNot Nothing Then
                fileout.Close()

            End If

            If filein IsNot Nothing Then
                filein.Close()

            End If
        End Try
    End Sub

    Private Sub frmCompanyInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            IsLoading = True

            If Form_CompanyInfo IsNot Nothing Then
                ' VB compares Nothing as equal to "", so a missing name goes to the Else branch
                ' without an exception, even though And evaluates both sides.
                If Form_CompanyInfo.CompanyName IsNot Nothing And Form_CompanyInfo.CompanyName <> "" Then
                    Me.txtCompanyName.Text = Form_CompanyInfo.CompanyName
                Else
                    Me.IsNameNothing = True
                End If


                Me.txtAddress1.Text = Form_CompanyInfo.CompanyAddress1
                Me.txtAddress2.Text = Form_CompanyInfo.CompanyAddress2
                Me.txtAddress3.Text = Form_CompanyInfo.CompanyAddress3
                Me.txtCity.Text = Form_CompanyInfo.CompanyCity
                Me.txtState.Text = Form_CompanyInfo.CompanyState
                Me.txtZipCode.Text = Form_CompanyInfo.CompanyZip
                Me.lblLogoPathValue.Text = Form_CompanyInfo.LogoPath
                If System.IO.File.Exists(Me.lblLogoPathValue.Text.Trim()) Then
                    Me.pbLogo.ImageLocation = Me.lblLogoPathValue.Text
                    Me.pbLogo.Load()
                End If
            Else
                Call LoadCompanyInfo()
            End If
            ' Runs after the field copy above, so values read from the file overwrite every
            ' control, address and logo included.
            If IsNameNothing Then
                Call LoadCompanyInfo()
                Call SetProrpty()
            End If
            IsLoading = False
            ' The tracker is created only when IsDataChanged is False, and btnOk_Click reads it
            ' under the same test. Marking it clean after the controls are filled makes the loaded
            ' values the baseline for dirty checks.
            If IsDataChanged = False Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Copies every field of Form_CompanyInfo into the controls. The logo is loaded only when its
    ''' trimmed path names an existing file.
    ''' </summary>
    Public Sub SetProrpty()

        Me.txtCompanyName.Text = Form_CompanyInfo.CompanyName
        Me.txtAddress1.Text = Form_CompanyInfo.CompanyAddress1
        Me.txtAddress2.Text = Form_CompanyInfo.CompanyAddress2
        Me.txtAddress3.Text = Form_CompanyInfo.CompanyAddress3
        Me.txtCity.Text = Form_CompanyInfo.CompanyCity
        Me.txtState.Text = Form_CompanyInfo.CompanyState
        Me.txtZipCode.Text = Form_CompanyInfo.CompanyZip
        Me.lblLogoPathValue.Text = Form_CompanyInfo.LogoPath
        If System.IO.File.Exists(Me.lblLogoPathValue.Text.Trim()) Then
            Me.pbLogo.ImageLocation = Me.lblLogoPathValue.Text
            Me.pbLogo.Load()
        End If
    End Sub

    Private Sub btnLogoPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogoPath.Click
        Try
            Me.OFDLogoPath.Title = "Please select an image file to Logo."
            Me.OFDLogoPath.Filter = "Monochrome Bitmap(*.bmp;*.dib) |*.bmp;*.dib|16 Color Bitmap (*.bmp;*.dib)|*.bmp;*.dib|256  Color Bitmap (*.bmp;*.dib)|*.bmp;*.dib|24-bit Bitmap (*.bmp;*.dib)|*.bmp;*.dib|JPEG (*.jpg;*.jpeg;*.jpe;*.jfif)|*.jpg;*.jpeg;*.jpe;*.jfif|GIF (* .gif)|* .gif|TIFF (*.tif;*.tiff)|*.tif;*.tiff|PNG (*.png)|*.png|Icon Files (*.ico) | *.ico"
            Me.OFDLogoPath.Multiselect = False
            Me.OFDLogoPath.FilterIndex = 1
            ' Clearing FileName first means a cancelled dialog leaves it empty, so the current
            ' logo path is kept.
            Me.OFDLogoPath.FileName = ""
            Me.OFDLogoPath.ShowDialog()
            If Me.OFDLogoPath.FileName = "" Or Not Me.OFDLogoPath.CheckFileExists Then
                Exit Sub
            End If
            Me.lblLogoPathValue.Text = Me.OFDLogoPath.FileName

            If System.IO.File.Exists(Me.lblLogoPathValue.Text.Trim()) Then
                Me.pbLogo.ImageLocation = Me.lblLogoPathValue.Text
                Me.pbLogo.Load()
            End If

        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            ' The argument order must match SetAll: name, three address lines, city, state, ZIP,
            ' then logo path.
            Me.Form_CompanyInfo.SetAll(Me.txtCompanyName.Text, Me.txtAddress1.Text, Me.txtAddress2.Text, Me.txtAddress3.Text, Me.txtCity.Text, Me.txtState.Text, Me.txtZipCode.Text, Me.lblLogoPathValue.Text)
            ' If Save throws, the catch below shows the error, and the form stays open with
            ' IsOldFile and IsDataChanged unchanged.
            Me.Save()
            If IsDataChanged = False Then
                If _ControlTracker.IsDirty Then
                    IsDataChanged = True
                End If
            End If
            IsOldFile = False
            Me.Close()
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Writes Form_CompanyInfo to Filename, which defaults to Company.ini. When Filename is another
    ''' file, it also writes to the app-data Company.ini, so both files hold the same company data.
    ''' </summary>
    Private Sub Save()
        Dim fileout As StreamWriter = Nothing
        Dim filein As StreamReader = Nothing
        Try

            If Filename Is Nothing Or String.IsNullOrEmpty(Filename) Then
                Filename = Path.Combine(getAppDataPath + "\Company.ini")
            End If
            If Not (File.Exists(Filename)) Then
                File.Create(Filename).Dispose()
            End If
            Dim X As String
            X = "WRITE"
            X = UCase(X)
            Cursor.Current = Cursors.WaitCursor

            If X = "WRITE" Then
                ' StreamWriter(path) overwrites the file, so it ends up holding only what FileIO
                ' writes now.
                fileout = New StreamWriter(Filename)
                filein = Nothing
            Else
                filein = New StreamReader(Filename)
                fileout = Nothing
            End If

            If Filename <> "*.ini" Or Filename <> "*.Stk" Or Filename <> "*.stk" Then
                Call Form_CompanyInfo.FileIO(filein, fileout, "WRITE")
            End If

            Cursor.Current = Cursors.Default

            If fileout IsNot Nothing Then
                fileout.Close()
            End If


            If filein IsNot Nothing Then
                filein.Close()
            End If

            Dim FileNameIni As String = Path.Combine(getAppDataPath + "\Company.ini")
            ' Equals compares the full strings case-sensitively, so a path that differs from
            ' FileNameIni in any character causes the second write.
            If Not Filename.Equals(FileNameIni) Then
                Cursor.Current = Cursors.WaitCursor
                Dim iniFileOut As StreamWriter
                Dim iniFileIn As StreamReader

                If X = "WRITE" Then
                    iniFileOut = New StreamWriter(FileNameIni)
                    iniFileIn = Nothing
                Else
                    iniFileIn = New StreamReader(FileNameIni)
                    iniFileOut = Nothing
                End If

                If FileNameIni <> "*.ini" Then
                    Call Form_CompanyInfo.FileIO(iniFileIn, iniFileOut, "WRITE")
                End If

                Cursor.Current = Cursors.Default

                If iniFileOut IsNot Nothing Then
                    iniFileOut.Close()
                End If


                If iniFileIn IsNot Nothing Then
                    iniFileIn.Close()
                End If
            End If

        Catch ex As Exception
            Throw ex
        Finally
            If fileout IsNot Nothing Then
                fileout.Close()
            End If


            If filein IsNot Nothing Then
                filein.Close()
            End If
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Nothing is saved on Cancel, and IsDataChanged is left as it was.
        IsOldFile = False
        Me.Close()
    End Sub

End Class
