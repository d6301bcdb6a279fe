Imports System.IO
Imports AppState

Namespace ViewSettings
Partial Module ViewSettings2

    ' The files these routines keep in the AppData folder (GetAppDataPath() & name).
    ''' <summary>Viewport colours and main window size, written by SaveViewSettings.</summary>
    Private Const xIni As String = "\BribeLor.ViewSettings.ini"
    ''' <summary>The ten recent files, written by SaveRecentFiles.</summary>
    Private Const xOut As String = "\BribeLor.RecentFiles.txt"
    ''' <summary>Main and output window sizes and positions, written by SaveWindowSize.</summary>
    Private Const rFraise As String = "\BribeLor.WindowSize.txt"
    ''' <summary>The project file opened at start, written by SaveSingleValue.</summary>
    Private Const rForme As String = "\BribeLor.DefaultFile.txt"
    ''' <summary>The demo registration fields, written by SaveLicenseData.</summary>
    Private Const rLastSavedDir As String = "\BribeLor.Registration.dat"
    ''' <summary>The accepted demo password marker, written by SaveKeyFile.</summary>
    Private Const RParamProd As String = "\BribeLor.DemoKey.dat"

    ''' <summary>
    ''' imprim(0, 0) is the text a recent-file label starts with, and the filler of an empty slot.
    ''' </summary>
    Private imprim(,) As String = {{""}}

    ''' <summary>
    ''' The log line for a failure in one of these routines, by message number.
    ''' </summary>
    Private Function rsMessages(ByVal number As Integer) As String
        Select Case number
            Case 92 : Return "Error in SaveViewSettings"
            Case 262 : Return "Error in SaveRecentFiles"
            Case 394 : Return "Error in SaveWindowSize"
            Case 408 : Return "Error in LoadViewportConfig: "
            Case 410 : Return "Error in ReadColor"
            Case 419 : Return "Error in SaveSingleValue"
            Case Else : Return "Error in ViewSettings (" & number.ToString & ")"
        End Select
    End Function

    ''' <summary>
    ''' Shows the recent files of LabelGrid on the menu of the open main window: slot k's label on
    ''' the k-th recent-file item, which is shown only when the slot holds a path.
    ''' </summary>
    Sub RefreshRecentFiles()
        Dim f As BribeLor.Mainmenu = Application.OpenForms.OfType(Of BribeLor.Mainmenu)().FirstOrDefault()
        If f Is Nothing Then Exit Sub
        Dim items() As ToolStripMenuItem = {f.recFile1, f.recFile2, f.RecFile3, f.RecFile4, f.RecFile5, f.RecFile6, f.RecFile7, f.RecFile8, f.RecFile9, f.RecFile10}
        For k As Integer = 1 To 10
            items(k - 1).Text = GlobalState.LabelGrid(k, 1)
            items(k - 1).Visible = Not String.IsNullOrEmpty(GlobalState.LabelGrid(k, 0))
        Next
    End Sub

    ''' <summary>
    ''' Makes sure the folder for temporary files exists, as the program writes its temporary
    ''' files there.
    ''' </summary>
    Sub SetTempPath()
        Directory.CreateDirectory(Path.GetTempPath())
    End Sub

End Module
End Namespace
