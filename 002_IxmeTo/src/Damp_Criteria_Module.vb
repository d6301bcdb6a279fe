' Holds the damping settings for a stack and turns them into per-mode structural damping values
' and report text. Bs picks a damping ratio for a 1-based mode number. The value comes either from
' a manual list or from a fixed table chosen by the criteria string, stack type, support and
' CICIND option. Calc_Bs and Calc_Beta_Log_Dec wrap Bs and can log the result, while RTBinputs and
' Generate_Output tabulate it for modes 1 through NumOfModes. Settings arrive through SetAll, the
' keyed StreamReader/StreamWriter FileIO, or FileIO_v5295, which uses findkeyword to position an
' older sectioned text file before reading each section.
Imports MecaLibrary
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaRTB
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaOutput.clsOutput_Collection


Public Module Damp_Criteria_Module

    '*************************************************************************
    '            DAMP_DampCriteria
    '            Purpose: Structural and Aerodynamic damping criteria 
    '*************************************************************************
    Public Const DampCriteria_STS As String = "STS"
    ''' <summary>
    ''' Criteria strings are matched exactly, case included, by the Select Case statements in Bs,
    ''' RTBinputs and Generate_Output, so a value outside these three matches no branch there.
    ''' </summary>
    Public Const DampCriteria_CICIND As String = "CICIND"
    Public Const DampCriteria_Manual As String = "MANUAL"
    ''' <summary>
    ''' Support and stack-type values are compared with "=" in Bs; any stack type other than the
    ''' guyed or lined constant takes the unlined branch.
    ''' </summary>
    Public Const DampSup_Rigid As String = "RIGID"
    Public Const DampSup_Elastic As String = "ELASTIC"
    Public Const STS_StackType_Lined As String = "LINED"
    Public Const STS_StackType_UnLined As String = "UnLined"
    Public Const STS_StackType_Guyed As String = "GUYED"
    ''' <summary>
    ''' Vortex device names; only the TMD value changes the result of Bs, which then takes damping
    ''' from the manual list.
    ''' </summary>
    Public Const VorDev_None As String = "None"
    Public Const VorDev_TLD As String = "TLD"
    Public Const VorDev_TMD As String = "TMD"
    Public Const VorDev_Strakes As String = "Strakes"
    Public Const VorDev_DampPad As String = "DampPad"

    ''' <summary>
    ''' Keeps one damping configuration per stack: the criteria choices, manual per-mode values and
    ''' the attached vortex-suppression device objects, plus the reading, writing and report code
    ''' for them.
    ''' </summary>
    Public Class clsDamp_Criteria

#Region "Private Variables"

        Private _Criteria_Struc As String
        ''' <summary>
        ''' Aerodynamic criterion; Bs never reads it, and it only selects the text printed in the
        ''' two report methods.
        ''' </summary>
        Private _Criteria_Aero As String
        ''' <summary>
        ''' Air density; the constructor default is 0.0765, and the legacy reader replaces a read
        ''' value of 0 or above 1.
        ''' </summary>
        Private _Air_Dens As Double
        Private _STS_Stack_Type As String 'unlined, lined, etc..
        Private _STS_Support As String 'Rigid, elastic
        ''' <summary>
        ''' Selects one of eight fixed values in Bs when the structural criterion is CICIND; any
        ''' other number gives 0.002.
        ''' </summary>
        Private _CICIND_Option As Integer
        ''' <summary>
        ''' Aerodynamic damping entered by hand, shown only when the aerodynamic criterion is
        ''' MANUAL.
        ''' </summary>
        Private _Ba_Manual As Double
        Private _NF_Manual_Override As Boolean
        ''' <summary>
        ''' One natural frequency per mode, with index 0 holding mode 1; it is listed in
        ''' Generate_Output when NF_Manual_Override is True.
        ''' </summary>
        Private _NF_Manual_List As New ArrayList 'manually entered value
        ''' <summary>
        ''' One structural damping value per mode, with index 0 holding mode 1; Bs reads it under
        ''' the MANUAL criterion or when the vortex device is TMD, so it must hold at least as many
        ''' entries as the highest mode number requested.
        ''' </summary>
        Private _BS_Manual_List As New ArrayList
        Private _Vortex_Device As String


        ''' <summary>
        ''' Read through the NumOfModes getter, which turns a stored 0 into 2.
        ''' </summary>
        Private _NumOfModes As Integer
        ''' <summary>
        ''' The legacy reader fills this from the same values it reads into _TLD; Clone does not
        ''' copy it.
        ''' </summary>
        Private _TMD As New Module_Damping.clsTMD   'Tuned Mass Damper
        Private _TLD As New Module_Damping.clsTLD 'Tuned Liquid Damper
        Private _Strakes As New Module_Strake.clsStrake_Collection
        Private _DampPad As New Module_Damping.clsDampPad
        Private _TMDCol As New Module_Damping.clsTMD_Collection
#End Region

#Region "Properties"
        Public Property Criteria_Struc() As String
            Get
                Return _Criteria_Struc
            End Get
            Set(ByVal value As String)
                _Criteria_Struc = value
            End Set
        End Property

        Public Property Criteria_Aero() As String
            Get
                Return _Criteria_Aero
            End Get
            Set(ByVal value As String)
                _Criteria_Aero = value
            End Set
        End Property

        Public Property Air_Dens() As Double
            Get
                Return _Air_Dens
            End Get
            Set(ByVal value As Double)
                _Air_Dens = value
            End Set
        End Property

        Public Property STS_Stack_Type() As String
            Get
                Return _STS_Stack_Type
            End Get
            Set(ByVal value As String)
                _STS_Stack_Type = value
            End Set
        End Property

        Public Property STS_Support() As String
            Get
                Return _STS_Support
            End Get
            Set(ByVal value As String)
                _STS_Support = value
            End Set
        End Property

        Public Property CICIND_Option() As Integer
            Get
                Return _CICIND_Option
            End Get
            Set(ByVal value As Integer)
                _CICIND_Option = value
            End Set
        End Property

        Public Property Ba_Manual() As Double
            Get
                Return _Ba_Manual
            End Get
            Set(ByVal value As Double)
                _Ba_Manual = value
            End Set
        End Property

        Public Property NF_Manual_Override() As Boolean
            Get
                Return _NF_Manual_Override
            End Get
            Set(ByVal value As Boolean)
                _NF_Manual_Override = value
            End Set
        End Property

        Public Property NF_Manual_List() As ArrayList
            Get
                Return _NF_Manual_List
            End Get
            Set(ByVal value As ArrayList)
                _NF_Manual_List = value
            End Set
        End Property

        Public Property BS_Manual_List() As ArrayList
            Get
                Return _BS_Manual_List
            End Get
            Set(ByVal value As ArrayList)
                _BS_Manual_List = value
            End Set
        End Property

        Public Property Vortex_Device() As String
            Get
                Return _Vortex_Device
            End Get
            Set(ByVal value As String)
                _Vortex_Device = value
            End Set
        End Property

        Public Property NumOfModes() As Integer
            Get
                ' An Integer compared with Nothing tests for 0, so an unset or zero count reads
                ' back as 2 and is then stored.
                If _NumOfModes = Nothing Then _NumOfModes = 2
                Return _NumOfModes
            End Get
            Set(ByVal value As Integer)
                _NumOfModes = value
            End Set
        End Property

        Public Property TMD() As Module_Damping.clsTMD
            Get
                Return _TMD
            End Get
            Set(ByVal value As Module_Damping.clsTMD)
                _TMD = value
            End Set
        End Property

        Public Property TLD() As Module_Damping.clsTLD
            Get
                Return _TLD
            End Get
            Set(ByVal value As Module_Damping.clsTLD)
                _TLD = value
            End Set
        End Property

        Public Property Strakes() As Module_Strake.clsStrake_Collection
            Get
                Return _Strakes
            End Get
            Set(ByVal value As Module_Strake.clsStrake_Collection)
                _Strakes = value
            End Set
        End Property

        Public Property DampPad() As Module_Damping.clsDampPad
            Get
                Return _DampPad
            End Get
            Set(ByVal value As Module_Damping.clsDampPad)
                _DampPad = value
            End Set
        End Property

        Public Property TMDCol() As Module_Damping.clsTMD_Collection
            Get
                Return _TMDCol
            End Get
            Set(ByVal value As Module_Damping.clsTMD_Collection)
                _TMDCol = value
            End Set
        End Property

#End Region

#Region "SetAll Procedures"

        ''' <summary>
        ''' The parameters have the same names as the private fields, so the unqualified names on
        ''' the left resolve to the properties and the values are stored through them. Air density
        ''' arrives as a String and is converted to Double on assignment. NumOfModes and the device
        ''' objects are left unchanged.
        ''' </summary>
        Public Sub SetAll(ByVal _Criteria_Struc As String, ByVal _Criteria_Aero As String, ByVal _Air_Dens As String, ByVal _STS_Stack_Type As String, _
                    ByVal _STS_Support As String, ByVal _CICIND_Option As Integer, ByVal _Ba_Manual As Double, ByVal _NF_Manual_Override As Boolean, _
                    ByVal _NF_Manual_List As ArrayList, ByVal _BS_Manual_List As ArrayList, ByVal _Vortex_Device As String)
            Criteria_Struc = _Criteria_Struc
            Criteria_Aero = _Criteria_Aero
            Air_Dens = _Air_Dens
            STS_Stack_Type = _STS_Stack_Type
            STS_Support = _STS_Support
            CICIND_Option = _CICIND_Option
            Ba_Manual = _Ba_Manual
            NF_Manual_Override = _NF_Manual_Override
            NF_Manual_List = _NF_Manual_List
            BS_Manual_List = _BS_Manual_List
            Vortex_Device = _Vortex_Device
        End Sub

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Defaults give an unlined, rigidly supported stack under STS for both criteria, with
        ''' three modes and no vortex device.
        ''' </summary>
        Public Sub New()
            Criteria_Struc = DampCriteria_STS
            Criteria_Aero = DampCriteria_STS
            ' Pounds per cubic foot is assumed by the existing comment; the same value is the
            ' default in the keyed FileIO.
            Air_Dens = 0.0765 'Stack Scope limited to 200 ft high
            NumOfModes = 3
            STS_Stack_Type = STS_StackType_UnLined
            STS_Support = DampSup_Rigid
            CICIND_Option = 1
            NF_Manual_Override = False
        End Sub

#End Region

#Region "Methods"

        ''' <summary>
        ''' Returns the structural damping ratio for a 1-based mode number. A criterion string that
        ''' matches none of the three cases leaves sBs at 0, so the result is 0. The manual lists
        ''' are indexed at ModeNum - 1, so mode 0 or a mode past the end of the list throws from
        ''' ArrayList.Item.
        ''' </summary>
        Public Function Bs(ByVal ModeNum As Integer) As Double
            Try
                Dim sBs As Double

                Select Case Criteria_Struc
                    Case DampCriteria_Manual
                        ' Each manual entry is converted with CDbl, so the list may hold numbers
                        ' or numeric strings.
                        sBs = CDbl(BS_Manual_List.Item(ModeNum - 1))
                        GoTo Fin

                    ' Under STS with a device other than TMD, the value depends only on stack type
                    ' and support. For example, LINED with ELASTIC support gives 0.006, and an
                    ' unlined stack on RIGID support gives 0.002.
                    Case DampCriteria_STS
                        'Calculate Structural Damping per Stack Scope 200 ft limit to 200 ft Criteria 1992
                        'ASME 5.5.4 & 5.5.7
                        If Vortex_Device = VorDev_TMD Then
                            'Use Manual Entered
                            sBs = CDbl(BS_Manual_List.Item(ModeNum - 1))
                        Else
                            ' The guyed value does not depend on support.
                            If STS_Stack_Type = STS_StackType_Guyed Then
                                sBs = 0.006
                            ElseIf STS_Stack_Type = STS_StackType_Lined Then
                                'If Lined 
                                If STS_Support = DampSup_Rigid Then 'Use Rigid Foundation
                                    sBs = 0.003
                                Else : sBs = 0.006
                                End If
                            Else 'Use Unlined 
                                ' Reached for every stack type string other than the GUYED and
                                ' LINED constants, including values in other letter case.
                                If STS_Support = DampSup_Rigid Then 'Use Rigid Foundation
                                    sBs = 0.002
                                Else : sBs = 0.004
                                End If
                            End If
                        End If
                        GoTo Fin

                    ' With CICIND and no TMD, the option number alone picks the ratio; for
                    ' example, option 4 returns 0.015 for every mode.
                    Case DampCriteria_CICIND
                        If Vortex_Device = VorDev_TMD Then
                            'Use Manual Entered
                            sBs = CDbl(BS_Manual_List.Item(ModeNum - 1))
                        Else
                            Select Case CICIND_Option
                                Case 1
                                    sBs = 0.002
                                Case 2
                                    sBs = 0.003
                                Case 3
                                    sBs = 0.005
                                Case 4
                                    sBs = 0.015
                                Case 5
                                    sBs = 0.006
                                Case 6
                                    sBs = 0.002
                                Case 7
                                    sBs = 0.004
                                Case 8
                                    sBs = 0.006
                                Case Else
                                    sBs = 0.002
                            End Select
                        End If
                        GoTo Fin 'Exit Function

                End Select

' Every case jumps here, so the single assignment below returns the chosen value; falling out of
' the Select without a match also arrives here with 0.
Fin:
                Bs = sBs

                Exit Function

            Catch ex As Exception
                Throw (ex)
            End Try
        End Function

        Public Function Calc_Bs(ByVal ModeNum As Integer, Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Try
                Dim sBs As Double = Bs(ModeNum)
                ' Logs the value under the key "Bs" only when a collection is passed; the return
                ' value is the same either way.
                If Out IsNot Nothing Then Out.Add("Bs", "Structural Damping of Mode # " & StrInt(ModeNum), sBs, Units, Unit_None4)
                Return sBs
            Catch ex As Exception
                Throw (ex)
            End Try
        End Function

        Public Function Calc_Beta_Log_Dec(ByVal ModeNum As Integer, Optional ByRef Out As clsOutput_Collection = Nothing, Optional ByVal Units As String = "ENGLISH") As Double
            Try
                ' Converts the damping ratio to logarithmic decrement. For example, Bs = 0.002
                ' gives 2 * PI * 0.002 ≈ 0.012566.
                Dim dBeta_Log_Dec As Double = 2 * Math.PI * Bs(ModeNum)
                If Out IsNot Nothing Then Out.Add("Del", "Log Decrement Damping:   2 * PI * Bs", dBeta_Log_Dec, Units, Unit_None4)
                Return dBeta_Log_Dec
            Catch ex As Exception
                Throw (ex)
            End Try
        End Function

        ''' <summary>
        ''' Reads three independent keyword sections ("Damper", "Beta" and the strakes name) from an
        ''' older text file. Before each section the file is rewound, so the sections may appear in
        ''' any order, and a missing section leaves the related settings unchanged. versionnum only
        ''' decides whether the damper section carries its two extra trailing fields.
        ''' </summary>
        Public Sub FileIO_v5295(ByVal filename As String, ByVal versionnum As Integer)

            'V5295  Added Air_Dens
            'V5298  Added ability keep NatFreq critera Manual and added user enteredd values.
            'v5299  change to allow space between key words so that they do not have to end at the
            '       the end of a line

            Dim foo As Short
            Dim fileret As Short
            Dim filenum As Integer
            Dim iLooper As Integer
            Dim listreturn As String
            Dim tempdouble, tempdouble5 As Double
            Dim temps As String

            Try
                ' FreeFile supplies an unused file number; findkeyword takes that number ByRef as
                ' a Short, hence the copies between filenum and fileret around each call.
                filenum = FreeFile()
                FileOpen(filenum, filename, OpenMode.Input)
                ' Rewinds to the first record so the keyword scan starts from the top of the file.
                Seek(filenum, 1)

                fileret = CShort(filenum)
                listreturn = "Damper"
                ' On a match, findkeyword leaves the file just after the keyword line and sets foo
                ' to 0. It sets foo to 99 when it reaches the end without a match.
                findkeyword(fileret, listreturn, foo)
                filenum = fileret
                If foo <> 99 Then
                    ' Skips the line following the keyword line before reading comma-separated
                    ' values.
                    temps = LineInput(filenum)
                    ' Passing a property ByRef to Input writes the read value back through the
                    ' setter. Each damper value is read into the TLD and then copied to the TMD:
                    ' top becomes elevation, bottom becomes pendulum length, width becomes mass
                    ' OD, and weight stays weight.
                    Input(filenum, TLD.Top)
                    TMD.Elev = TLD.Top
                    Input(filenum, TLD.Bot)

                    TMD.Pend_Length = TLD.Bot

                    Input(filenum, TLD.Width)
                    TMD.Mass_OD = TLD.Width
                    Input(filenum, TLD.Wt)
                    TMD.Wt = TLD.Wt
                    ' Files with a version number of 5100 or more carry one extra field, which is
                    ' discarded, and then the TMD mass height.
                    If versionnum > 5099 Then
                        Input(filenum, temps)
                        Input(filenum, TMD.Mass_Ht)
                    End If
                End If

                Seek(filenum, 1)
                fileret = CShort(filenum)
                listreturn = "Beta"
                findkeyword(fileret, listreturn, foo)
                filenum = fileret
                If foo <> 99 Then
                    temps = LineInput(filenum)
                    Input(filenum, Criteria_Struc) 'Method (STS, CasOffs, ect)
                    '---------Do some checking of Crieteria Structural variable check for MS1730 bad data-------------
                    If Criteria_Struc <> DampCriteria_STS And Criteria_Struc <> DampCriteria_CICIND And Criteria_Struc <> DampCriteria_Manual Then Criteria_Struc = DampCriteria_STS
                    Input(filenum, Criteria_Aero) 'Aero (STS, CICIND) - not used for Along wind or cross turbulance
                    Input(filenum, STS_Stack_Type) 'Locked, Unlocked 
                    ' Stack type is normalised against the uppercase strings listed here; anything
                    ' else becomes "UNLINED".
                    If STS_Stack_Type <> "LINED" And STS_Stack_Type <> "UNLINED" And STS_Stack_Type <> "GUY" Then
                        STS_Stack_Type = "UNLINED"
                    End If
                    Input(filenum, STS_Support)
                    If STS_Support <> "RIGID" And STS_Support <> "ELASTIC" Then STS_Support = DampSup_Rigid
                    Input(filenum, CICIND_Option)
                    ' A single structural damping value, copied below into every mode of
                    ' BS_Manual_List.
                    Input(filenum, tempdouble)
                    Input(filenum, Ba_Manual)
                    Input(filenum, Air_Dens)
                    ' A density of 0, or above 1, is replaced by AirDensity(0.0).
                    If Air_Dens = 0 Or Air_Dens > 1 Then Air_Dens = AirDensity(0.0)
                    Input(filenum, Vortex_Device)
                    Input(filenum, tempdouble5) 'read vestigial data
                    ' If the file gives 0 modes, the getter turns it into 2 before the loop below
                    ' runs.
                    Input(filenum, NumOfModes)
                    ' Both manual lists are rebuilt from one value each. For example, with
                    ' NumOfModes = 3 and a damping value of 0.005, BS_Manual_List becomes {0.005,
                    ' 0.005, 0.005}.
                    BS_Manual_List.Clear()
                    NF_Manual_List.Clear()

                    For iLooper = 0 To NumOfModes - 1
                        BS_Manual_List.Add(tempdouble)
                        NF_Manual_List.Add(tempdouble5)
                    Next
                End If

                Seek(filenum, 1)
                fileret = CShort(filenum)
                listreturn = VorDev_Strakes
                findkeyword(fileret, listreturn, foo)
                filenum = fileret

                ' The strake section yields one strake, which replaces whatever the collection
                ' held.
                If foo <> 99 Then
                    Dim Strake As New Module_Strake.clsStrake
                    temps = LineInput(filenum)
                    Input(filenum, Strake.Top)
                    Input(filenum, Strake.Bot)
                    Input(filenum, Strake.Shape)
                    Input(filenum, Strake.Pitch)
                    Input(filenum, Strake.Width)
                    Input(filenum, Strake.Thick)
                    Input(filenum, Strake.Insul)
                    Input(filenum, Strake.StandOff)
                    Me.Strakes.Clear() : Me.Strakes.Add(Strake)
                End If

                ' The file is closed only on the normal path; an exception is rethrown before this
                ' line is reached.
                FileClose(filenum)

            Catch ex As Exception
                Throw (ex)
            End Try

        End Sub

        ''' <summary>
        ''' Reads or writes every setting as a keyed line, with ReadOrWrite choosing the direction.
        ''' Reading and writing go through the same call sequence, so a key added or moved here
        ''' changes both directions together. The last argument of each LineIO call is the default
        ''' value passed for that key.
        ''' </summary>
        Public Sub FileIO(ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal ReadOrWrite As String)
            'V 5.10 1/22/2020
            Try

                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "DAMP_CRITERIA.CRITERIA_STRUC", Criteria_Struc, DampCriteria_STS)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "DAMP_CRITERIA.CRITERIA_AERO", Criteria_Aero, DampCriteria_STS)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "DAMP_CRITERIA.AIR_DENS", Air_Dens, 0.0765)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "DAMP_CRITERIA.STS_STACK_TYPE", STS_Stack_Type, STS_StackType_UnLined)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "DAMP_CRITERIA.STS_SUPPORT", STS_Support, DampSup_Rigid)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "DAMP_CRITERIA.CICIND_OPTION", CICIND_Option, 1)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "DAMP_CRITERIA.BA_MANUAL", Ba_Manual, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "DAMP_CRITERIA.NF_MANUAL_OVERRIDE", NF_Manual_Override, False)
                ' Both manual lists are transferred as whole ArrayLists, independent of
                ' NumOfModes, which is written last.
                MecaFileIO.ArrayListIO(objSR, objSW, ReadOrWrite, "DAMP_CRITERIA.NF_MANUAL_LIST", NF_Manual_List, True)
                MecaFileIO.ArrayListIO(objSR, objSW, ReadOrWrite, "DAMP_CRITERIA.BS_MANUAL_LIST", BS_Manual_List, True)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "DAMP_CRITERIA.VORTEX_DEVICE", Vortex_Device, VorDev_None)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "DAMP_CRITERIA.NUMOFMODES", NumOfModes, 3)

            Catch ex As Exception
                Throw (ex)
            End Try
        End Sub

        ''' <summary>
        ''' Scans forward from the current position for a line whose first non-blank character is
        ''' "=" and whose remaining text equals the keyword, ignoring case. On a match it returns
        ''' with retval 0 and the file positioned on the next line. Reaching the end without a match
        ''' sets retval to 99. Reading an already-exhausted file throws from LineInput.
        ''' </summary>
        Public Sub findkeyword(ByRef index As Short, ByRef keyword As String, Optional ByRef retval As Short = 0)
            '
            'Allows user to skip between word spaces and still find KeyWord
            'originally we needed to have keyword at end of line.  this should correct problem 51
            'can seek to keyword 
            Static Q As String 'line read in with chars not value
            ' Static locals keep their values between calls, but each one is reassigned inside the
            ' loop before it is read.
            Static StrippedQuotes As String 'line with quotes stripped
            Static LineLeft As String
            Static IntValue As Short
            Static ValueOfLine As String
            Dim temps As String

            Try
                retval = 0

                Do
                    Q = LineInput(index)
                    StrippedQuotes = StripQuotesEnds(Q)
                    ' Only the first non-blank character is tested, so keyword lines may be
                    ' indented.
                    LineLeft = Left(LTrim(StrippedQuotes), 1)

                    If LineLeft = "=" Then 'found keyword
                        ' Drops the first character and trims both ends. For example, "=Beta"
                        ' becomes "Beta", which matches the keyword "Beta" as "BETA" = "BETA".
                        StrippedQuotes = RTrim(LTrim(Right(StrippedQuotes, Len(StrippedQuotes) - 1)))
                        IntValue = CShort(Len(StrippedQuotes))
                        ' Right with the full length returns the whole trimmed string, so
                        ' ValueOfLine is the text after the marker.
                        ValueOfLine = Right(StrippedQuotes, IntValue)
                        temps = UCase(Trim(CStr(ValueOfLine))) ' string with first two characters stripped off----
                        If temps = UCase(Trim(CStr(keyword))) Then
                            Exit Sub
                        End If
                    End If

                Loop Until EOF(index) = True
                'exit if reached end of file
                If EOF(index) = True Then retval = 99

                Exit Sub

            Catch ex As Exception
                Throw (ex)
            End Try
        End Sub

        ''' <summary>
        ''' Reads one line from the file whose number is passed as text and converted with CInt. A
        ''' leading double quote triggers StripQuotes. A line that then starts with "=" returns the
        ''' caller's default instead, so a marker line leaves the value unchanged.
        ''' </summary>
        Public Function LoadText(ByVal [Index] As String, ByRef Default_Renamed As String) As String

            Static L As String
            Dim StrLeft As String

            Try
                L = LineInput(CInt([Index]))
                StrLeft = Left(L, 1)
                If StrLeft = Chr(34) Then 'found quote
                    L = StripQuotes(L)
                End If

                '==================================================================
                'look for case where "=" is entered as first character
                '==================================================================
                StrLeft = Left(L, 1)
                If StrLeft = "=" Then
                    'restore default or not change it
                    Return Default_Renamed
                Else
                    Return L
                End If

            Catch ex As Exception
                Throw (ex)
            End Try
        End Function

        ''' <summary>
        ''' Removes a double quote at either end of the text and replaces each inner double quote
        ''' with Chr(148). After each change, the index and the tracked length are both reduced by
        ''' one, so the next pass re-examines the same position against the shortened text.
        ''' </summary>
        Public Function StripQuotes(ByRef QuoteString As String) As String

            'removes quoutes from beginning or end of quoutestring
            Static QuoteLength As Single
            Dim intLooper As Integer
            Try
                'Start of code
                StripQuotes = QuoteString
                QuoteLength = Len(StripQuotes)
                ' The For limit is fixed when the loop starts, so the Exit For test below is what
                ' stops the scan once the shrinking length is reached. For example, a quote, "ab"
                ' and a quote: the first quote is removed, leaving length 3; the last quote is
                ' removed at index 3, leaving "ab"; the index and length both become 2, and the
                ' loop exits.
                For intLooper = 1 To QuoteLength
                    If Mid(StripQuotes, intLooper, 1) = Chr(34) Then
                        'Found a quote
                        If intLooper = 1 Then
                            StripQuotes = Right(StripQuotes, QuoteLength - 1)
                        ElseIf intLooper = QuoteLength Then
                            StripQuotes = Left(StripQuotes, QuoteLength - 1)
                        Else
                            StripQuotes = Left(StripQuotes, intLooper - 1) & Chr(148) & Right(StripQuotes, QuoteLength - intLooper)
                        End If

                        intLooper = intLooper - 1
                        QuoteLength = QuoteLength - 1
                    End If
                    If intLooper = QuoteLength Then Exit For
                Next

            Catch ex As Exception
                Throw (ex)
            End Try

        End Function

        ''' <summary>
        ''' Joins the roaming application data folder and the subfolder with a literal backslash.
        ''' </summary>
        Private ReadOnly Property getAppDataPath As String
            Get
                ' This is the per-user roaming application data folder with a BribeLor subfolder.
                Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString & "\BribeLor"
            End Get
        End Property

        ''' <summary>
        ''' Builds a new RichTextBox report of the structural criterion, a per-mode damping table
        ''' and the aerodynamic criterion; the caller owns the returned control.
        ''' </summary>
        Public Function RTBinputs(ByVal Units As String) As System.Windows.Forms.RichTextBox
            Dim RTB As New System.Windows.Forms.RichTextBox
            Try
                RTB_Blank_Line(RTB)

                RTB_Norm_Line(RTB, 0, "    DAMPING CALCULATIONS ")

                '------------------------------------------
                'Damping
                '------------------------------------------
                RTB_Norm_Line(RTB, 0, "    Structural Damping Criteria ")

                Select Case Criteria_Struc
                    Case DampCriteria_STS
                        RTB_Norm_Line(RTB, 0, "    ASME STS-1-2016")
                        RTB_Norm_Line(RTB, 0, "      Lining                      " & STS_Stack_Type)
                        RTB_Norm_Line(RTB, 0, "      Support                     " & STS_Support)

                    Case DampCriteria_CICIND
                        RTB_Norm_Line(RTB, 0, "    CICIND")
                        RTB_Norm_Line(RTB, 0, "          Description ")

                        ' Description lines cover options 1 to 7; any other number prints the
                        ' no-valid-option line.
                        Select Case CICIND_Option
                            Case 1
                                RTB_Norm_Line(RTB, 0, "    Unlined, Unisulated")
                            Case 2
                                RTB_Norm_Line(RTB, 0, "    Unlined Externally Insulated")
                            Case 3
                                RTB_Norm_Line(RTB, 0, "    Lined with Refractory Concrete")
                            Case 4
                                RTB_Norm_Line(RTB, 0, "    Line with Brickwork")
                            Case 5
                                RTB_Norm_Line(RTB, 0, "    Steel Liner Length/ Dia < 26")
                            Case 6
                                RTB_Norm_Line(RTB, 0, "    Steel Liner Length/ Dia > 28")
                            Case 7
                                RTB_Norm_Line(RTB, 0, "    Coupled Group")
                            Case Else
                                RTB_Norm_Line(RTB, 0, "    No valid option selected")
                        End Select

                    Case DampCriteria_Manual
                        RTB_Norm_Line(RTB, 0, "    Manually Entered by User")
                End Select

                ' Modes run from 1 to NumOfModes to match the 1-based numbering used by Bs. Under
                ' MANUAL, or with a TMD device, BS_Manual_List must therefore hold at least
                ' NumOfModes entries or Bs throws here. Bs is evaluated twice per mode: once for
                ' the ratio and once for its log decrement.
                Dim Modes, Bss, Dss As New ArrayList
                For i = 1 To NumOfModes
                    Modes.Add(i)
                    Bss.Add(Bs(i))
                    Dss.Add(Bs(i) * 2 * Math.PI)

                Next

                Dim tableData_Damp As New MecaTables.clsTableData
                With tableData_Damp
                    .Cols.AddCol("Mode", "", Unit_Integer, HorizontalAlignment.Left, HorizontalAlignment.Center, Modes, , Units)
                    .Cols.AddCol("Bs", "Struc Damping", Unit_None4, HorizontalAlignment.Right, HorizontalAlignment.Center, Bss, , Units)
                    .Cols.AddCol("Ds", "Log Decrement Damping", Unit_None4, HorizontalAlignment.Right, HorizontalAlignment.Center, Dss, , Units)
                    .SetAll("    ", , , 12, 85, , , , , , , True, HorizontalAlignment.Left)
                    .AddNote("Log Decrement Damping = 2 * PI * Bs")
                End With

                Dim TOC As New clsTOC_Collection
                RTB_Blank_Line(RTB)
                ' Table_Create renders the table with a fresh TOC collection, and the result is
                ' appended after a blank line.
                RTBAppend(RTB, tableData_Damp.Table_Create(TOC))

                RTB_Blank_Line(RTB)

                RTB_Norm_Line(RTB, 0, "      Aerodynamic Damping Criteria (Only used in Along wind analysis, Not considered for vortex shedding) ")


                ' Only the manual aerodynamic choice prints a value, which is Ba_Manual formatted
                ' as a plain number.
                Select Case Criteria_Aero
                    Case DampCriteria_STS
                        RTB_Norm_Line(RTB, 0, "ASME STS-1-2016")
                    Case DampCriteria_CICIND
                        RTB_Norm_Line(RTB, 0, "CICIND 1999 'Model Code for Steel Chimneys'")
                    Case DampCriteria_Manual
                        RTB_Norm_Line(RTB, 0, "Manually Entered by User")
                        RTB_Norm_Line(RTB, 0, "          Ba : " & Unit_None4.SendStrToForm(Ba_Manual, Units, False, False))
                End Select

                Return RTB

            Catch ex As Exception
                Throw (ex)
            End Try
        End Function

        ''' <summary>
        ''' Copies settings into a new instance. The two manual lists are assigned, not copied, so
        ''' the clone and the source share the same ArrayList objects, and changes to one list show
        ''' in both. The device objects are taken from their own Clone methods. TMD is not assigned,
        ''' so the clone keeps the fresh TMD created by its constructor.
        ''' </summary>
        Public Function Clone() As clsDamp_Criteria
            Dim crit As New clsDamp_Criteria
            With crit
                .Criteria_Struc = Criteria_Struc
                .Criteria_Aero = Criteria_Aero
                .Air_Dens = Air_Dens
                .STS_Stack_Type = STS_Stack_Type
                .STS_Support = STS_Support
                .CICIND_Option = CICIND_Option
                .Ba_Manual = Ba_Manual
                .NF_Manual_Override = NF_Manual_Override
                .NF_Manual_List = NF_Manual_List
                .BS_Manual_List = BS_Manual_List
                .Vortex_Device = Vortex_Device
                .NumOfModes = NumOfModes
                .Strakes = Strakes.Clone
                .TMDCol = TMDCol.Clone
                .TLD = TLD.Clone
                .DampPad = DampPad.Clone
            End With
            Return crit
        End Function

        ''' <summary>
        ''' Produces the same content as RTBinputs as a clsOutput_Collection, and also lists
        ''' manually entered frequencies when NF_Manual_Override is True.
        ''' </summary>
        Public Function Generate_Output(ByVal Units As String) As clsOutput_Collection
            Dim Out As New clsOutput_Collection
            Try
                Out.AddBlank()
                Out.AddHdr("Damping Criteria", "Damping Criteria:", , , , , 12, FontStyle.Bold)
                Out.AddBlank()
                If NF_Manual_Override = True Then
                    For i = 0 To NF_Manual_List.Count - 1
                        ' Str puts a leading space before a positive number, so labels read "Mode
                        ' #  1" with two spaces.
                        Out.Add("Mode # " & Str(i + 1), "Frequency entered Manually ", NF_Manual_List(i), , Unit_Hz)
                    Next
                    Out.AddBlank()
                End If

                Out.AddLine("Structural Damping Criteria:", , , 12)

                Select Case Criteria_Struc
                    Case DampCriteria_STS
                        Out.AddLine("     Criteria:      ASME STS-1-2016", , , 12)
                        Out.AddLine("     Stack Type:   " & STS_Stack_Type, , , 12)
                        Out.AddLine("     Support:      " & STS_Support, , , 12)

                    Case DampCriteria_CICIND
                        Out.AddLine("     Criteria:    CICIND", , , 12)
                        Select Case CICIND_Option
                            Case 1
                                Out.AddLine("     Stack Description:    Unlined, Unisulated", , , 12)
                            Case 2
                                Out.AddLine("     Stack Description:    Unlined Externally Insulated", , , 12)
                            Case 3
                                Out.AddLine("     Stack Description:    Lined with Refractory Concrete", , , 12)
                            Case 4
                                Out.AddLine("     Stack Description:    Line with Brickwork", , , 12)
                            Case 5
                                Out.AddLine("     Stack Description:    Steel Liner Length/ Dia < 26", , , 12)
                            Case 6
                                Out.AddLine("     Stack Description:    Steel Liner Length/ Dia > 28", , , 12)
                            Case 7
                                Out.AddLine("     Stack Description:    Coupled Group", , , 12)
                            Case Else
                                Out.AddLine("     Stack Description:    No valid option selected", , , 12)
                        End Select

                    Case DampCriteria_Manual
                        Out.AddLine("     Criteria:    Value(s) Manually Entered by User", , , 12)
                End Select

                Dim Modes, Bss, Dss As New ArrayList
                ' Fills the table in the same way as RTBinputs, with the same requirement that the
                ' manual list cover every mode when Bs reads from it.
                For i = 1 To NumOfModes
                    Modes.Add(i)
                    Bss.Add(Bs(i))
                    Dss.Add(Bs(i) * 2 * Math.PI)
                Next

                Dim tableData_Damp As New MecaLibrary.MecaTables.clsTableData
                With tableData_Damp
                    .Cols.AddCol("Mode", "", Unit_Integer, HorizontalAlignment.Center, HorizontalAlignment.Center, Modes, , Units)
                    .Cols.AddCol("Bs", "Struc Damping", Unit_None4, HorizontalAlignment.Center, HorizontalAlignment.Center, Bss, , Units)
                    .Cols.AddCol("Ds", "Log Decrement Damping", Unit_None4, HorizontalAlignment.Center, HorizontalAlignment.Center, Dss, , Units)
                    .SetAll("    ", , , 12, 85, , , , , , , False, HorizontalAlignment.Left)
                    .AddNote("Log Decrement Damping = 2 * PI * Bs")
                End With

                Dim TOC As New clsTOC_Collection
                Out.AddTable(tableData_Damp)
                Out.AddBlank()
                Out.AddLine("Aerodynamic Damping Criteria: ", , , 12)
                Out.AddLine("     (Only used in Along wind analysis, Not considered for vortex shedding) ", , , 12)
                Out.AddBlank()
                Select Case Criteria_Aero
                    Case DampCriteria_STS
                        Out.AddLine("     Criteria:   ASME STS-1-2016", , , 12)
                    Case DampCriteria_CICIND
                        Out.AddLine("     Criteria:   CICIND 1999 'Model Code for Steel Chimneys'", , , 12)
                    Case DampCriteria_Manual
                        Out.AddLine("     Criteria:   Manually Entered by User", , , 12)
                        Out.AddLine("                 Ba : " & Unit_None4.SendStrToForm(Ba_Manual, Units, False, False), , , 12)
                End Select
                Out.AddBlank()

                Return Out

            Catch ex As Exception
                Throw (ex)
            End Try
        End Function

        ''' <summary>
        ''' Returns fixed note text about strakes and reads no instance state.
        ''' </summary>
        Public Function Strake_Disclaimer() As clsOutput_Collection
            Dim Out As New clsOutput_Collection
            Try

                Out.AddLine("Note: No further vortex shedding analysis is performed since strakes are used.", , , 12)
                Out.AddLine("      It is up to the designer to determine if strakes are an acceptable ", , , 12)
                Out.AddLine("      solution.  Please note, strakes should not be used where there are ", , , 12)
                Out.AddLine("      possible interference effects from adjacent structures.  The strakes", , , 12)
                Out.AddLine("      also need to be continuous helical strakes, not segmented.  The ", , , 12)
                Out.AddLine("      strakes must also meet the following minimums:", , , 12)
                Out.AddLine("         *  Cover top 1/3 of stack        * Width = 0.1 * Diameter", , , 12)
                Out.AddLine("         *  Pitch = 5 * Diameter          * 3 starts, 120 deg apart", , , 12)

                Return Out
            Catch ex As Exception
                Throw (ex)
            End Try
        End Function

#End Region

    End Class

End Module
