' Shared helper routines for the program: progress reporting, quote handling in strings,
' one-letter codes for load and configuration enums, pipe and cone math, elevation tolerance
' tests, interpolation, and filling a design-tip collection with fixed vortex-shedding text. The
' routines do not call one another and share state only through GlobalState and the progress form.
' Most catch blocks follow one pattern: rethrow unless GlobalState.ShowErrors is set, otherwise
' log the message to GlobalState.ExportFolder, switch off GlobalState.IsAutoSave and return
' whatever the result holds at that moment. The other catch blocks simply rethrow.
Option Strict Off
Option Explicit On

Imports System.Math
Imports System.Text.RegularExpressions
Imports System.Drawing
Imports MecaLibrary.Vb6Migration
Imports Bluebit.MatrixLibrary
Imports AppState
Imports ErrorLogging


Namespace BribeLor
Module Routines

    ''' <summary>
    ''' Records Desc as GlobalState.ReportTitle, appends it as a new line in the progress form's
    ''' text box and advances the bar by Num. Num is a Single but the bar's Value is an Integer, so
    ''' under Option Strict Off the sum is rounded on assignment.
    ''' </summary>
    Sub Progress1(ByVal Desc As String, ByVal Num As Single)
        Try


            Dim ws As frmProgress = My.Forms.frmProgress

            GlobalState.ReportTitle = Desc
            ' A bar that is already full is first extended by Num so the following increment stays
            ' within range. For example, Value = Maximum = 10 and Num = 5 gives Maximum 15, then
            ' Value 15.
            If ws.ProgressBar1.Value = ws.ProgressBar1.Maximum Then ws.ProgressBar1.Maximum += Num
            ws.ProgressBar1.Value = ws.ProgressBar1.Value + Num
            ws.RTBProgress.AppendText(Desc & vbLf)
            ' Focus and Refresh repaint the form at once, so each step appears while the caller is
            ' still busy.
            ws.Focus()
            ws.Refresh()
            If GlobalState.IsVisible = True Then Exit Sub

            ws = Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Walks the text one character at a time. A quote in the first or last position is removed,
    ''' and a quote anywhere else is replaced with Chr(148). After each hit the counter and the
    ''' stored length both step back by one.
    ''' </summary>
    Function StripQuotes(ByRef QuoteString As String) As String

        Dim sTempStr As String

        Static iLenStr As Single
        Dim iCounter As Integer


        Try


            sTempStr = QuoteString
            iLenStr = Len(sTempStr)

            ' A For bound is evaluated only once, so the explicit comparison with iLenStr below is
            ' what stops the walk at the shortened length. Trace for a four-character input "ab"
            ' with a quote at each end: the leading quote is cut, leaving three characters; the
            ' trailing quote is cut at position 3; then the counter equals the new length of 2 and
            ' the loop exits with ab.
            For iCounter = 1 To iLenStr
                If Mid(sTempStr, iCounter, 1) = """" Then
                    If iCounter = 1 Then
                        sTempStr = Right(sTempStr, iLenStr - 1)

                    ElseIf iCounter = iLenStr Then
                        sTempStr = Left(sTempStr, iLenStr - 1)

                    Else
                        sTempStr = Left(sTempStr, iCounter - 1) & Chr(148) & Right(sTempStr, iLenStr - iCounter)

                    End If
                    iCounter = iCounter - 1
                    iLenStr = iLenStr - 1

                End If
                If iCounter = iLenStr Then
                    Exit For
                End If

            Next iCounter

        Catch ex As Exception
            If Not GlobalState.ShowErrors Then Throw ex
            ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
        End Try
        ' This line also runs after a logged error, so the partly processed text is returned in
        ' that case.
        StripQuotes = sTempStr
    End Function
    ''' <summary>
    ''' Scans QuoteString for double-quote characters and rebuilds the result around each one. When
    ''' no quote is found, the empty result falls back to the input unchanged.
    ''' </summary>
    Function AddQuotes(ByRef QuoteString As String) As String
        Static iLenStr As Single
        Static iTempLen As Short
        Try
            AddQuotes = ""
            iLenStr = Len(QuoteString)
            For iTempLen = 1 To iLenStr
                If Mid(QuoteString, iTempLen, 1) = """" Then
                    ' Each rebuild starts from the original QuoteString, not from the previous
                    ' result, so only the last quote found shapes the return value.
                    AddQuotes = Left(QuoteString, iTempLen - 1) & Chr(34) & Right(QuoteString, iLenStr - iTempLen)
                End If
            Next iTempLen
            If Len(AddQuotes) = 0 Then AddQuotes = QuoteString

            Exit Function
        Catch ex As Exception
            If Not GlobalState.ShowErrors Then Throw ex
            ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Maps a load type to one letter: Dead D, Fluid F, Live L, and Wind and Seismic both W. Any
    ''' other value falls through the empty string to O.
    ''' </summary>
    Function LoadLtr(ByRef Load As Short) As String
        If Load = enuLoadDefType.Dead Then
            LoadLtr = "D"
        ElseIf Load = enuLoadDefType.Fluid Then
            LoadLtr = "F"
        ElseIf Load = enuLoadDefType.Live Then
            LoadLtr = "L"
        ElseIf Load = enuLoadDefType.Wind Or Load = enuLoadDefType.Seismic Then
            LoadLtr = "W"
        Else
            LoadLtr = ""
        End If
        If Len(LoadLtr) = 0 Then LoadLtr = "O"
    End Function

    ''' <summary>
    ''' Maps a configuration type to one letter: Operating O, Startup S, Shutdown H, Test T, and
    ''' anything else N. The letter O here does not mean the same thing as the O returned by
    ''' LoadLtr.
    ''' </summary>
    Function ConfigLtr(ByRef Conf As Short) As String

        If Conf = enuConfigType.Operating Then
            ConfigLtr = "O"
        ElseIf Conf = enuConfigType.Startup Then
            ConfigLtr = "S"
        ElseIf Conf = enuConfigType.Shutdown Then
            ConfigLtr = "H"
        ElseIf Conf = enuConfigType.Test Then
            ConfigLtr = "T"

        Else
            ConfigLtr = ""
        End If
        If Len(ConfigLtr) = 0 Then ConfigLtr = "N"
    End Function


    Function ChkVal(ByRef TempVal As String) As Integer

        'checks value of  ********'s.  returns ******** if *********'s are used


        On Error GoTo ErrorNoValue

        ' A match assigns True, which becomes -1 as an Integer. With no match and no error, the
        ' result stays 0.
        If TempVal = "VAR" Or TempVal = enuFatigueDontCheck.TAG Then
            ChkVal = True
        End If
        Exit Function

ErrorNoValue:
        ' This is reached only when the test above raises a runtime error. Val reads any leading
        ' numeric characters and gives 0 when there are none; for example, "12abc" gives 12.
        ChkVal = Val(TempVal)


    End Function

    ''' <summary>
    ''' Outside the range -1 to 1, and at exactly 1, the function returns 0.
    ''' </summary>
    Function Acos(ByRef Xcos As Double) As Double

        'returns the arc cosine of the input

        Try


            'error checking
            Acos = 0
            If Xcos > 1 Or Xcos < -1 Then Exit Function
            If Xcos = 1 Then Exit Function
            ' The general formula below divides by zero at ±1, so -1 is handled separately and
            ' returns 4 * Atan(1), which is π.
            If Xcos = -1 Then Acos = 4 * Atan(1.0#) : Exit Function

            ' Uses the identity acos(x) = atan(-x / sqrt(1 - x²)) + π/2. For example, x = 0.5
            ' gives atan(-0.577) = -π/6, plus π/2 = π/3 ≈ 1.047.
            Acos = Atan(-Xcos / Sqrt(-Xcos * Xcos + 1)) + 2 * Atan(1)
            Exit Function
        Catch ex As Exception
            If Not GlobalState.ShowErrors Then Throw ex
            ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
            Exit Function
        End Try
    End Function


    ''' <summary>
    ''' Resets every element to its type's default value. Any error, for example from a Nothing
    ''' array, jumps to the empty handler and is ignored.
    ''' </summary>
    Function ClearArray(ByVal ArrayName As System.Array)
        'clears an array
        On Error GoTo ErrorClearingArray

        Array.Clear(ArrayName, 0, ArrayName.Length)
        Exit Function

ErrorClearingArray:
    End Function

    ''' <summary>
    ''' Code B31_1 gives 1.5 when the load combinations are ASD and 1 otherwise. Code B31_4 gives
    ''' 1.1. Any other stress code leaves the Single default of 0.
    ''' </summary>
    Function GetSF(ByVal Risers As Riser.clsRiser_Collection) As Single

        Try


            If Risers.Codes.Stress = enuStressCode.B31_1 Then
                If Risers.LoadCombos.ASD Then
                    GetSF = 1.5 'ASME B31.1
                Else
                    GetSF = 1
                End If

            ElseIf Risers.Codes.Stress = enuStressCode.B31_4 Then
                GetSF = 1.1 'ASME B31.4
            End If
        Catch ex As Exception
            If Not GlobalState.ShowErrors Then Throw ex
            ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
            Exit Function
        End Try
    End Function

    Sub SetBackgroundColor(ByVal Viewport As devDept.Eyeshot.ViewportLayout)
        Try
            Viewport.Background.TopColor = MecaLibrary.Module_Eyeshot.ColorBackgroundTop
            Viewport.Background.BottomColor = MecaLibrary.Module_Eyeshot.ColorBackgroundBot
            Viewport.Background.IntermediateColor = MecaLibrary.Module_Eyeshot.ColorBackgroundInt
            Viewport.Background.IntermediateColorPosition = MecaLibrary.Module_Eyeshot.ColorBackgroundIntPos
            ' Called after all four assignments, so the rebuild uses the final colour values.
            Viewport.CompileUserInterfaceElements()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The arguments arrive height first, but Size takes width first, so they are swapped here.
    ''' </summary>
    Sub SetMaximumSize(ByVal frmHeight As Integer, ByVal frmWidth As Integer)
        GlobalState.PreviewSize = New Size(frmWidth, frmHeight)
    End Sub

    Sub SetOutMaximumSize(ByVal frmOutHeight As Integer, ByVal frmOutWidth As Integer)
        ' Same swap as SetMaximumSize: width goes first in the Size.
        GlobalState.ClientAreaSize = New Size(frmOutWidth, frmOutHeight)
    End Sub

    ''' <summary>
    ''' Appends the fixed text line by line, in display order, all at size 12. Headings are bold
    ''' blue, one subheading is green, the body is black, and the closing note is bold red.
    ''' </summary>
    Sub AddDesignTipVortex(ByRef DesignTips As MecaLibrary.Meca_DesignTips.clsDesignTip_Collection)
        Try


            DesignTips.Add(12, FontStyle.Bold, System.Drawing.Color.Blue, "Vortex Shedding")

            DesignTips.Add(12, FontStyle.Bold, System.Drawing.Color.Blue, "Preconditions (1st Mode of Vibration)")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "Assumes that the pipe is designed with the members supported laterally in the dir of wind load..")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "1.  A column of a pipe has properly ""alternated"" supports, one being fixed in the X and the other one fixed in the Z.")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "2.  Vortex Shedding is a ""output"" type design tip.")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "3.  No force is calculated for this design tip.")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "Vortex Shedding Calculations:")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Green, "Type of formulas.")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "1.  U.S. Units       Lockhead Formula:")

            ' The formula lines are display text only; nothing is calculated in this routine.
            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "F1 = A / Lsp ^ 2")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "Where, F1 = first frequency in Hz")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, ".      A = (π * .661 * (OD + .64 * SQR(T * (L / 60) ^ 5))) ^ ½")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, ".      L = Length of span between lateral supports")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, ".      T = Temp (Deg F) (60 assumed)")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, ".      OD = Outside diameter of pipe in inches")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "2.  S.I. Units    Kolousek Formula:")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "F1 =[ ((4 * π) * B * ( 1 +(D / L^2))) ^ ½ ] / (2 * π * L^2)")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "Where, F1 = first frequency in Hz")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, ".      A = π * E * ((OD ^ 4)/4 - ((OD - 2 t) ^ 4)/4)")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, ".      B = A / AM100 * g * 100")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, ".      D = ((E * A * g * ((OD - 2 t) ^ 2))/32)/AM100")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, ".      L = Length of span between lateral supports")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, ".      E = Modulus of elasticity used in pipe span in Pa")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, ".      g = gravity (9.8 m/s²)")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, ".      AM100 = mass of pipe and contents (kg/m)")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, ".      OD = Outside diameter of pipe in meters")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, ".      t = thickness of pipe in meters")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "Velocity of the air has to be considered in order to calculate the frequency of vortex shedding forces.")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, " .      Fs = 0.185 (V / OD + .0002) + 88.48 * (V / OD + .0002) ^ 2")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, " FV = .00273 * D ^ 2 * V ^2 * A")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, ".      D = air weight (12.5 kg/m3)")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, ".      V = velocity of wind in MPH (working stress design)")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, ".      A = projected area of pipe in m2")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, ".      OD = Outside diameter of pipe in meters")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "                                  DIMENSIONS & VARIABLE DEFINITIONS")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "V = Velocity of wind in MPH")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "A = Projected Area of pipe in FT2 (Lsp * OD / 144)")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "Lsp = Length of span between lateral supports")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "OD = Outside diameter of pipe in inches")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "                                    VARIABLE DEFINITIONS")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "f1             = first (fundamental) natural frequency of vibration, Hz")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "FV           = vortex shedding force, N")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "Fs            = frequency of vortex shedding, Hz")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "E              = modulus of elasticity used for pipe span, Pa")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "AM100    = mass of pipe and its contents, kg/m")

            DesignTips.Add(12, FontStyle.Regular, System.Drawing.Color.Black, "       Note: For S.I. vortex shedding conversion, the frequencies are converted to K to obtain m/l.")

            DesignTips.Add(12, FontStyle.Bold, System.Drawing.Color.Red, "       Ten to twelve values of m/l are listed in the table below for each O.D.  For m/l values outside ")

            DesignTips.Add(12, FontStyle.Bold, System.Drawing.Color.Red, "       listed values use a more complex iteration process of calculation.  If Riv/Fv = 2/3 use m/l value")

            DesignTips.Add(12, FontStyle.Bold, System.Drawing.Color.Red, "       found in the table, otherwise use a more complex program or consult the piping code for the complex")

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Each volume uses the frustum formula π·H/3·(R² + R·r + r²). The shell is the outer volume
    ''' minus the volume with both radii reduced by Thk, scaled by 1/12³ and then by Dens.
    ''' </summary>
    Function ConeWt(ByVal ODtop As Single, ByVal ODbot As Single, ByVal Thk As Single, ByVal H As Single, ByVal Dens As Single) As Single
        Try

            'returns the weight of a conical section given
            'its bottom and top ODs, thk, height and density.

            Dim ID1 As Single
            Dim ID2 As Single
            Dim wt1 As Single
            Dim wt2 As Single

            ' Despite their names, ID1 and ID2 hold the outer radii here. They are reused for the
            ' inner radii below.
            ID1 = ODtop / 2
            ID2 = ODbot / 2
            wt1 = PI * H / 3 * (ID2 ^ 2 + ID2 * ID1 + ID1 ^ 2) * (1 / 12 ^ 3)
            ID1 = (ODtop - 2 * Thk) / 2
            ID2 = (ODbot - 2 * Thk) / 2
            wt2 = PI * H / 3 * (ID2 ^ 2 + ID2 * ID1 + ID1 ^ 2) * (1 / 12 ^ 3)
            ' Worked case: ODtop = ODbot = 24, Thk = 1, H = 12. The outer volume is π, the inner
            ' is about 2.640, so the difference is about 0.502. With Dens = 490 the result is
            ' about 245.9.
            ConeWt = (wt1 - wt2) * Dens

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Function ElevMatch(ByVal Elev1 As Single, ByVal Elev2 As Single) As Boolean
        Dim d As Single
        ' d is computed before the Try. For example, 100.05 against 100 gives 0.05, which matches;
        ' 100.2 does not.
        d = Abs(Elev1 - Elev2)
        'returns true if elevs match
        Try


            If d < 0.1 Then 'within 1/10 of an inch
                ElevMatch = True
            ElseIf d = 0.0# And Elev1 = 0.0# Then
                ElevMatch = True
            Else
                ElevMatch = False
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Function ElevInRange(ByVal Elev As Single, ByVal TopElev As Single, ByVal BotElev As Single) As Boolean
        Dim d As Single
        ' The tolerance is relative, so it grows with the elevations and is zero when an elevation
        ' is 0.
        d = 0.01 '1% tol
        'returns true if elev is within top and bottom elevs
        Try


            ' For TopElev = 100 and BotElev = 50, any value from 49.5 to 101 passes. For negative
            ' elevations the scaling moves the bounds inward: a TopElev of -10 becomes -10.1.
            If Elev <= (1 + d) * TopElev And Elev >= BotElev * (1 - d) Then
                ElevInRange = True
            Else
                ElevInRange = False
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Function uCalcSetup() As Boolean

    End Function


    ''' <summary>
    ''' The result is False only when Val yields 0 and the text is longer than one character. For
    ''' example, "12x" gives True because Val reads 12, and "abc" gives False. A Nothing string
    ''' fails on .Length inside the Try.
    ''' </summary>
    Function IsNumber(ByVal TextStr As String) As Boolean
        'checks if string is a number
        Dim vv As Double
        vv = Val(TextStr)
        Try


            If vv = 0.0# And TextStr.Length > 1 Then IsNumber = False Else IsNumber = True

        Catch ex As Exception
            If Not GlobalState.ShowErrors Then Throw ex
            ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
        End Try
    End Function

    ''' <summary>
    ''' Copies elements 1 through Num, skipping index 0, each multiplied by Fac, into a new list. A
    ''' Num of 0 returns an empty list, and a Num past the upper bound raises inside the Try.
    ''' </summary>
    Function ArrayToArrayList(ByVal Array_Var() As Single, ByVal Num As Integer, ByVal Fac As Double) As ArrayList
        Dim ArrayListL As ArrayList
        'converts it to mtl
        Try


            ArrayListL = New ArrayList

            Dim i As Integer
            For i = 1 To Num
                ' A Single times a Double is a Double, so the list holds boxed Doubles.
                ArrayListL.Add(Array_Var(i) * Fac)
            Next

            ArrayToArrayList = ArrayListL

            Exit Function

        Catch ex As Exception
            If Not GlobalState.ShowErrors Then Throw ex
            ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
        End Try

        'UPGRADE_NOTE: Object ArrayListL may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
        ArrayToArrayList = Nothing
    End Function

    ''' <summary>
    ''' Const1 is the fraction of the way x lies from x1 to x2. The result is the geometric blend
    ''' y1^(1 - Const1) · y2^Const1, so log y varies linearly with x. For example, x from 0 to 10
    ''' with x = 5, y1 = 1 and y2 = 100 gives 10.
    ''' </summary>
    Function Interpolate_LogLog(ByVal x1 As Object, ByVal x As Object, ByVal x2 As Object, ByVal y1 As Object, ByVal y2 As Object) As Double
        Dim Const1 As Double
        Dim dLow As Double
        Dim dHigh As Double
        Try

            'UPGRADE_WARNING: Couldn't resolve default property of object x . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            dLow = x - x1
            dHigh = x2 - x
            ' The parameters are late-bound Objects, but dLow and dHigh are Doubles. Equal x1 and
            ' x2 therefore give 0/0, a NaN factor, rather than an exception.
            Const1 = dLow / (dLow + dHigh)
            'UPGRADE_WARNING: Couldn't resolve default property of object y2 . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object y1 . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Interpolate_LogLog = y2 ^ Const1 * y1 ^ (1 - Const1)
            Exit Function

        Catch ex As Exception
            If Not GlobalState.ShowErrors Then Throw ex
            ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False

        End Try
        Exit Function

    End Function

    ''' <summary>
    ''' Uses the same position fraction as Interpolate_LogLog, but blends y1 and y2 linearly. With
    ''' the same inputs (x = 5 between 0 and 10, y1 = 1, y2 = 100), the result is 50.5.
    ''' </summary>
    Function Interpolate_LinLog(ByVal x1 As Object, ByVal x As Object, ByVal x2 As Object, ByVal y1 As Object, ByVal y2 As Object) As Double
        Dim const1 As Double
        Dim dLow As Double
        Dim dHigh As Double
        'uses a linear/linear interpolation scheme to get y value
        'given interpolated x value, based on x1,y1,x2 & y2 values
        Try


            'UPGRADE_WARNING: Couldn't resolve default property of object x . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            dLow = x - x1
            dHigh = x2 - x
            const1 = dLow / (dLow + dHigh)
            'UPGRADE_WARNING: Couldn't resolve default property of object y2 . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object y1 . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Interpolate_LinLog = const1 * y2 + (1 - const1) * y1


            Exit Function

        Catch ex As Exception
            If Not GlobalState.ShowErrors Then Throw ex
            ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False

        End Try

        Exit Function
    End Function

    ''' <summary>
    ''' Checks consecutive pairs of vX for the first segment that brackets x, so vX is expected to
    ''' be ascending. The segment's endpoints are passed to MecaLibrary's Interpolate_LinLin. An x
    ''' outside every segment leaves the result at 0, and an x exactly on an interior knot uses the
    ''' earlier segment.
    ''' </summary>
    Function Interpolate_Vectors(ByVal vX As Vector, ByVal vY As Vector, ByVal x As Double) As Double
        Try


            Dim ii As Integer

            For ii = 0 To vX.Length - 2
                If x >= vX(ii) And x <= vX(ii + 1) Then
                    Interpolate_Vectors = MecaLibrary.MecaFunctions.Interpolate_LinLin(vX(ii), x, vX(ii + 1), vY(ii), vY(ii + 1))
                    Exit For
                End If

            Next ii

        Catch ex As Exception
            If Not GlobalState.ShowErrors Then Throw ex
            ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False

        End Try
    End Function

    ''' <summary>
    ''' Str puts a leading space before non-negative numbers, so the trims turn 42 into "42" instead
    ''' of " 42".
    ''' </summary>
    Function StrInt(ByVal Val As Integer) As String
        StrInt = LTrim(RTrim(Str(Val)))
    End Function

End Module
End Namespace
