' Holds the analysis settings and loads or saves them in two ways. LoadSettingsFile opens a
' sequential text file and calls findkeyword to move past a quoted keyword line. It then reads
' comma-delimited fields in a fixed order, and how many it reads depends on the file version
' number. FileIO moves seven labelled values through a StreamReader or StreamWriter. Loading also
' writes display values into AppState.GlobalState and ticks a main menu item, so its effects reach
' beyond this object.
Option Strict Off
Option Explicit On

Imports MecaLibrary.MecaUnits

Namespace BribeLor
Public Module Classes_Settings

    '''<summary>
    ''' This class stores all of the analysis settings for the Valretro analysis
    '''</summary>
    '''
    Public Class clsSettings_Analysis
        ''' <summary>
        ''' Backing field for Element_Size. The getter replaces any zero or negative value with 10
        ''' and stores it, so after Element_Size = -5 a read returns 10 and the field then holds 10.
        ''' </summary>
        Private m_Element_Size As Double

        ''' <summary>
        ''' Scratch fields for findkeyword. They keep their contents between calls and each call
        ''' overwrites them.
        ''' </summary>
        Private strSFirst As String
        Private strSWork As String
        Private str2Text As String
        Private sLine As String
        Private utrnLen As Short

        Public Property Units_Form As String
        Public Property Element_Size As Double
            Get
                If m_Element_Size <= 0 Then m_Element_Size = 10
                Return m_Element_Size
            End Get
            Set(value As Double)
                m_Element_Size = value
            End Set
        End Property
        Public Property Install_Temp As Double
        Public Property Max_SR As Double
        Public Property Dir_Angle As Double
        Public Property Nonlinear As Boolean
        Public Property StaadPro As Boolean
        Public Property LoadSteps As Integer

        ''' <summary>
        ''' Assigns every property in one call. Element_Size goes through its setter, so a
        ''' non-positive value is stored as given and only becomes 10 on the next read.
        ''' </summary>
        Public Sub SetAll(_Units_Form As String, _Element_Size As Double, _Install_Temp As Double, _Max_SR As Double, _Dir_Angle As Double, _Nonlinear As Boolean, _StaadPro As Boolean, _LoadSteps As Integer)
            Units_Form = _Units_Form
            Element_Size = _Element_Size
            Install_Temp = _Install_Temp
            Max_SR = _Max_SR
            Dir_Angle = _Dir_Angle
            Nonlinear = _Nonlinear
            StaadPro = _StaadPro
            LoadSteps = _LoadSteps
        End Sub

        ''' <summary>
        ''' Starting values for a new settings object, which LoadSettingsFile or FileIO may later
        ''' overwrite.
        ''' </summary>
        Public Sub New()
            Units_Form = MecaLibrary.FormatUnits()
            Element_Size = 10
            Install_Temp = 70
            Max_SR = 1
            Dir_Angle = 30
            Nonlinear = False
            StaadPro = True
            LoadSteps = 10

        End Sub

        ''' <summary>
        ''' Reads the settings section of a sequential file. Each Input takes the next
        ''' comma-delimited field, so moving or removing one call shifts every value after it. The
        ''' version gates add fields in steps. For example, version 5110 reads the five display
        ''' values and two extra singles, skips the three singles gated at 5112, and sets Nonlinear
        ''' to False.
        ''' </summary>
        Friend Sub LoadSettingsFile(ByVal pathname As String, ByVal ifileversion As Integer)
            Dim keywordstring As String
            Dim keyword As Short
            Dim mystring As String
            Dim ifile As Integer
            Dim loadifile As Short

            Dim input1 As String = ""
            Dim input2 As String = ""
            Dim input3 As String = ""
            Dim input4 As String = ""
            Dim input5 As String = ""
            Dim input6 As String = ""
            Dim input7 As String = ""
            Dim input8 As String = ""
            Dim input9 As String = ""

            Dim inputArray(6) As String

            Dim dblValue1 As Double
            Dim dblValue2 As Double
            Dim dblValue3 As Double
            Dim sngJunk1 As Single
            Dim sngJunk2 As Single
            Dim sngJunk3 As Single
            Dim sngJunk4 As Single
            Dim sngJunk5 As Single
            Try
                ifile = FreeFile()
                FileOpen(ifile, pathname, OpenMode.Input)
                ' Starts at byte 1 so the keyword search covers the whole file.
                Seek(ifile, 1)
                'go to Settings
                loadifile = ifile
                keywordstring = MecaLibrary.FormatXFile10 & "SETTINGS"
                findkeyword(loadifile, keywordstring, keyword)
                ifile = loadifile
                ' findkeyword returns 99 when it hits end of file without a match; in that case
                ' nothing is read.
                If keyword <> 99 Then
                    ' The keyword line has already been consumed, so this discards the line that
                    ' follows it.
                    mystring = LineInput(ifile)
                    Input(ifile, Max_SR)
                    Input(ifile, Element_Size)
                    ' These values are read into locals only so that later fields line up; no
                    ' property receives them.
                    Input(ifile, input1)
                    Input(ifile, inputArray(1))
                    Input(ifile, inputArray(2))
                    Input(ifile, inputArray(3))
                    Input(ifile, inputArray(4))
                    Input(ifile, inputArray(5))
                    Input(ifile, Install_Temp)
                    Input(ifile, input2)
                    Input(ifile, LoadSteps)
                    Input(ifile, Dir_Angle)
                    Input(ifile, input3)
                    Input(ifile, input4)
                    Input(ifile, input5)
                    Input(ifile, input6)
                    ' A stored marker value is swapped for the unqualified FormatUnits() result.
                    If input6 = "DEFAULT_FORMAT" Then input6 = FormatUnits()
                    Input(ifile, dblValue1)
                    Input(ifile, dblValue2)
                    Input(ifile, dblValue3)
                    Input(ifile, input7)
                    Input(ifile, input8)
                    'SYSTEM UNITS
                    Input(ifile, AppState.GlobalState.IsReady)
                    Input(ifile, AppState.GlobalState.YOffset)
                    Input(ifile, AppState.GlobalState.XScale)
                    Input(ifile, AppState.GlobalState.XOffset)
                    Input(ifile, AppState.GlobalState.YScale)
                    Input(ifile, AppState.GlobalState.Temperature)
                    Input(ifile, AppState.GlobalState.ZScale)
                    If ifileversion > 5100 Then
                        Input(ifile, AppState.GlobalState.LeftPosition)
                        Input(ifile, AppState.GlobalState.Rotation)
                        Input(ifile, AppState.GlobalState.Zoom)
                        Input(ifile, AppState.GlobalState.TopPosition)
                        Input(ifile, AppState.GlobalState.DefaultScale)
                    End If
                    If ifileversion > 5108 Then
                        ' The singles are read only to step over fields that exist in files above
                        ' these versions.
                        Input(ifile, sngJunk1)
                        Input(ifile, sngJunk2)
                    End If
                    If ifileversion > 5112 Then
                        Input(ifile, sngJunk3)
                        Input(ifile, sngJunk4)
                        Input(ifile, sngJunk5)
                    End If
                    ' Files at or below 5124 carry no nonlinear flag, so it is forced to False.
                    If ifileversion > 5124 Then
                        Input(ifile, Nonlinear)
                    Else
                        Nonlinear = False
                    End If
                    ' input8 is upper-cased before the comparison. Anything that matches none of
                    ' the accepted strings becomes MecaLibrary.FormatUnits(), and that value is
                    ' then replaced by the unqualified FormatUnits().
                    input8 = UCase(input8)
                    If input8 <> MecaLibrary.FormatUnits() And input8 <> "DEFAULT_FORMAT" And input8 <> FormatUnits() And input8 <> FormatUnits() And input8 <> FormatUnits() And input8 <> FormatUnits() And input8 <> FormatUnits() And input8 <> FormatUnits() Then
                        input8 = MecaLibrary.FormatUnits()
                    End If
                    If input8 = MecaLibrary.FormatUnits() Then
                        input8 = FormatUnits()
                    End If

                    ' Runs only when the keyword section was found.
                    Mainmenu.Basis.Checked = True
                End If
                FileClose(ifile)
            Catch ex As Exception
                ' Passes any file or parse error to the caller.
                Throw ex
            End Try
        End Sub
        ''' <summary>
        ''' Reads lines until one matches the keyword or the file ends. A line is a candidate only
        ''' if, after StripQuotesEnds and a left trim, it begins with a quote. The text after that
        ''' quote is trimmed, upper-cased and compared with the trimmed, upper-cased keyword, so a
        ''' remaining "  settings matches SETTINGS. On a match retval stays 0 and the next LineInput
        ''' reads the following line.
        ''' </summary>
        Sub findkeyword(ByRef index As Short, ByRef keyword As String,
               Optional ByRef retval As Short = 0)
            '***************************************************************
            '!~Description: This subroutine searches the Filebeing read for
            ' a desired keyword.
            '~end
            '***************************************************************

            Try


                ' Cleared first so a match can return straight away with 0.
                retval = 0

                'find keyword

                Do
                    sLine = LineInput(index)
                    strSWork = MecaLibrary.MecaFileIO.StripQuotesEnds(sLine)
                    strSFirst = Left(LTrim(strSWork), 1)
                    If strSFirst = ControlChars.Quote Then
                        strSWork = RTrim(LTrim(Right(strSWork, Len(strSWork) - 1)))
                        ' Right with the full length keeps the whole string, so str2Text equals
                        ' strSWork.
                        utrnLen = Len(strSWork)
                        str2Text = Right(strSWork, utrnLen)
                        Dim str1Text As String =
                            UCase(Trim(New String(str2Text.ToCharArray)))
                        Dim strKeyText As String =
                            UCase(Trim(New String(keyword.ToCharArray)))
                        If str1Text = strKeyText Then
                            Exit Sub
                        End If
                    End If


                Loop Until EOF(index)

                ' The loop only ends here at end of file, so reaching this point means no line
                ' matched.
                If EOF(index) Then
                    retval = 99
                End If

            Catch ex As Exception
                Throw ex

            End Try
        End Sub

        ''' <summary>
        ''' Builds a folder path under the user's roaming application data folder with a fixed
        ''' subfolder name. It only returns the string and does not check or create the folder.
        ''' </summary>
        Private Function GetInstallPath() As String
            Dim FolderPath As String
            FolderPath =
                System.Environment.GetFolderPath _
                (Environment.SpecialFolder.ApplicationData).ToString() & "\VALRETRO Enterprise"

            Return FolderPath
        End Function

        ''' <summary>
        ''' ReadOrWrite selects the direction, and the same sequence of LineIO calls serves both
        ''' reading and writing. The last argument is the default for each labelled value. Here the
        ''' Dir_Angle default is 0 and the StaadPro default is False, while the constructor uses 30
        ''' and True.
        ''' </summary>
        Public Sub FileIO(ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal ReadOrWrite As String)
            Try
                'read write
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "Element Size", Element_Size, 10)
                'read write
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "INSTALL TEMP", Install_Temp, 70)
                'read write
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "Max SR", Max_SR, 1)
                'read write
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "Direction Angle", Dir_Angle, 0)
                'read write
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "Perform Nonlinear Analysis", Nonlinear, False)
                'read write
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "Create STAAD.Pro Files", StaadPro, False)
                'read write
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "LoadSteps", LoadSteps, 10)
            Catch ex As Exception
                ' Passes any stream error to the caller.
                Throw ex
            End Try
        End Sub

    End Class


End Module
End Namespace
