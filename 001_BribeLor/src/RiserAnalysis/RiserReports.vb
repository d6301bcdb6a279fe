' Condenses a riser's configuration into five integer codes and sends them, with the license ID,
' as query parameters of a GET request to a feedback server. ComputeAllCodes calls the five Build
' functions in turn and stores each result in a private field. It then calls SubmitReport, which
' reads those fields when building the request. Each Build function forms a string of digits from
' flags, counts or named options on the riser and converts it to Int32, so each digit's position
' carries its meaning. Any exception on that path ends silently in ComputeAllCodes.
Imports System.IO
Imports System.Net

Namespace RiserAnalysis
    Module RiserReports
        ''' <summary>
        ''' Holds the five codes between computing and sending; if SubmitReport runs before
        ''' ComputeAllCodes on the same instance, it sends zeros.
        ''' </summary>
        Public Class RiserCodeBuilder
            ''' <summary>
            ''' Each of these five fields holds the last code from ComputeAllCodes and is read by
            ''' SubmitReport; all start at 0.
            ''' </summary>
            Private _SupportCode As Integer
            Private _StandardCode As Integer
            Private _DampingCode As Integer
            Private _AttachmentCode As Integer
            Private _StiffenerCode As Integer

            ''' <summary>
            ''' Builds a six-digit code from the guy flag (2 guyed, 1 not), the support count padded
            ''' to two digits and the stack height padded to three. A guyed riser with 3 supports
            ''' and a Stack_Ht of 46 gives "2" &amp; "03" &amp; "046" = 203046. The leading 1 or 2
            ''' keeps the zero padding of the later parts from being lost when the string becomes an
            ''' integer.
            ''' </summary>
            Public Function BuildSupportCode(ByVal extLoad As BribeLor.Riser.clsRiser) As Integer
                Dim standadLoad As String
                If extLoad.IsGuyed = True Then
                    standadLoad = "2"
                Else
                    standadLoad = "1"
                End If

                Dim stressLoad As String
                ' More than 99 supports widens this part to three digits and shifts the height
                ' digits one place.
                If extLoad.RisSupports.Count > 0 Then
                    stressLoad = String.Format("{0:00}", extLoad.RisSupports.Count)
                Else
                    stressLoad = "00"
                End If

                Dim seismicLoad As String
                ' Heights of 999 and above become 000; Convert.ToInt16 rounds a fractional height
                ' to a whole number before it is padded.
                If extLoad.Stack_Ht < 999 Then
                    seismicLoad = String.Format("{0:000}", Convert.ToInt16(extLoad.Stack_Ht))
                Else
                    seismicLoad = "000"
                End If

                Return CType(standadLoad & stressLoad & seismicLoad, Int32)

            End Function

            ''' <summary>
            ''' Maps the six design-code selections to one character each by exact string match and
            ''' joins them in the order standard, stress, wind, vortex, fatigue, seismic. Elevated -
            ''' Canadian, Code 5 - ASME IIID, Piped, Manual, API 579 and IBC give 2, 5, 2, 1, 3, 2 =
            ''' 252132. The standard character is never 0, so no leading zero is lost.
            ''' </summary>
            Public Function BuildStandardCode(ByVal extLoad As BribeLor.Riser.clsRiser) As Integer
                Dim standadLoad, stressLoad, windLoad, vortexLoad, fatigueLoad, seismicLoad As String

                Dim standardLoadString As String = extLoad.Codes.Standard
                ' A name that matches no Case leaves the variable Nothing, which concatenates as
                ' an empty string, so the result then has one digit fewer.
                Select Case standardLoadString
                    Case "Elevated - No code"
                        standadLoad = "1"
                    Case "Elevated - Canadian"
                        standadLoad = "2"
                    Case "Elevated - Eurocode"
                        standadLoad = "3"
                    Case "Buried - Canadian"
                        standadLoad = "4"
                    Case "Buried - No code"
                        standadLoad = "5"
                    Case "Buried - Eurocode"
                        standadLoad = "6"
                    Case "Code 42"
                        standadLoad = "7"
                    Case "Vessel Flange"
                        standadLoad = "8"
                    Case "Local Stress Analysis"
                        standadLoad = "9"
                    Case "Wind Tunnel Test"
                        ' The letters A to D used here and in the wind mapping cannot be parsed as
                        ' Int32, so the final CType throws and ComputeAllCodes abandons the
                        ' report.
                        standadLoad = "A"
                    Case "Unsteady Fluid Dynamics"
                        standadLoad = "B"
                End Select

                Dim stressLoadString As String = extLoad.Codes.Stress
                Select Case stressLoadString
                    Case "Code 1 - No design"
                        stressLoad = "1"
                    Case "Code 2 - E 4-2"
                        stressLoad = "2"
                    Case "Code 3 - B31 G"
                        stressLoad = "3"
                    Case "Code 4 - Codeline"
                        stressLoad = "4"
                    Case "Code 5 - ASME IIID"
                        stressLoad = "5"
                    Case "Code 6 - CAN 169"
                        stressLoad = "6"
                    ' The digit is the option's list position, not the number in its name: Code 8
                    ' maps to 7 and Code 9 to 8.
                    Case "Code 8 - ASME VIII"
                        stressLoad = "7"
                    Case "Code 9 - Equivalent Energy"
                        stressLoad = "8"
                End Select


                Dim windLoadString As String = extLoad.Codes.Wind
                Select Case windLoadString
                    Case "Standard"
                        windLoad = "1"
                    Case "Piped"
                        windLoad = "2"
                    Case "Eurocode"
                        windLoad = "3"
                    Case "APAa"
                        windLoad = "4"
                    Case "NZS 3604:2011"
                        windLoad = "5"
                    Case "NZS 3604:2011 Chimney Area"
                        windLoad = "6"
                    Case "CaNZS 3604:200S Chimney Area"
                        windLoad = "7"
                    Case "Australian AS 1170.2"
                        windLoad = "8"
                    Case "CPV ASME STS"
                        windLoad = "9"
                    Case "Wind Option 10"
                        windLoad = "A"
                    Case "Wind Option 11"
                        windLoad = "B"
                    Case "Wind Option 12"
                        windLoad = "C"
                    Case "Wind Option 13"
                        windLoad = "D"
                End Select

                Dim vortexLoadString As String = extLoad.Codes.Vortex
                Select Case vortexLoadString
                    Case "Manual"
                        vortexLoad = "1"
                    Case "Furlable"
                        vortexLoad = "2"
                    Case "Automated Process"
                        vortexLoad = "3"
                    Case "Enhanced Process"
                        vortexLoad = "4"
                    Case "Process and Table Combination"
                        vortexLoad = "5"
                    Case "No Fatigue Damping Devices"
                        vortexLoad = "6"
                    Case "Electromagnetic Damping Device"
                        vortexLoad = "7"
                    Case "VIVAT"
                        vortexLoad = "8"
                    Case "Vortex Option 9"
                        vortexLoad = "9"
                    Case "Vortex Option 10"
                        vortexLoad = "0"
                End Select

                Dim fatigueLoadString As String = extLoad.Codes.Fatigue
                Select Case fatigueLoadString
                    Case "Life Method"
                        fatigueLoad = "1"
                    Case "Limited Life Method"
                        fatigueLoad = "2"
                    Case "API 579"
                        fatigueLoad = "3"
                    Case "BS EN 13445-3 100"
                        fatigueLoad = "4"
                    Case "Fatigue Option 5"
                        fatigueLoad = "5"
                    Case "Fatigue Option 6"
                        fatigueLoad = "6"
                    Case "Fatigue Option 7"
                        fatigueLoad = "7"
                End Select

                Dim seismicLoadString As String = extLoad.Codes.Seismic
                Select Case seismicLoadString
                    Case "Canadian"
                        seismicLoad = "1"
                    Case "IBC"
                        seismicLoad = "2"
                    Case "Eurocode_8"
                        seismicLoad = "3"
                    Case "Piped"
                        seismicLoad = "4"
                    Case "UBC"
                        seismicLoad = "5"
                    Case "Intra"
                        seismicLoad = "6"
                    Case "Alaska"
                        seismicLoad = "7"
                    Case "Custom Response Spectrum"
                        seismicLoad = "8"
                    Case "Manual Base Shear"
                        seismicLoad = "9"
                    Case "No Seismic Design"
                        seismicLoad = "0"
                End Select

                Return CType(standadLoad & stressLoad & windLoad & vortexLoad & fatigueLoad & seismicLoad, Int32)
            End Function

            ''' <summary>
            ''' Builds an eight-digit code: a damping device digit, a fixed 0 separator, the number
            ''' of modes padded to two digits, and the first BS_Manual_List value times 1000 padded
            ''' to four digits. Manual, 3 modes and a first entry of 0.25 give 1 &amp; 0 &amp; 03
            ''' &amp; 0250 = 10030250.
            ''' </summary>
            Public Function BuildDampingCode(ByVal extLoad As BribeLor.Riser.clsRiser) As Integer
                Dim dNoOfBrackets As Double

                Dim Stack_Damp_Devices_String As String = extLoad.Damp_Criteria.Vortex_Device
                Dim Stack_Damp_Devices As String
                ' Only the five listed names get digits 1 to 5. Matching is exact, so any other
                ' text, including a differently spelled name, becomes 6.
                Select Case (Stack_Damp_Devices_String)
                    Case "Manual"
                        Stack_Damp_Devices = "1"
                    Case "Furlable"
                        Stack_Damp_Devices = "2"
                    Case "Automated Process"
                        Stack_Damp_Devices = "3"
                    Case "Enhanced Process"
                        Stack_Damp_Devices = "4"
                    Case "Process amd Table Combination"
                        Stack_Damp_Devices = "5"
                    Case Else
                        Stack_Damp_Devices = "6"
                End Select

                Dim Separator_String As String = "0"
                Dim Number_Of_Damp_String As String = String.Format("{0:00}", extLoad.Damp_Criteria.NumOfModes)

                ' The loop reads element 0 and exits on its first pass, so only the first list
                ' entry counts. An empty list skips the loop and leaves dNoOfBrackets at 0, which
                ' gives 0000.
                Dim NoBrackets As Integer = extLoad.Damp_Criteria.BS_Manual_List.Count - 1
                For i As Integer = 0 To NoBrackets
                    dNoOfBrackets = CType(extLoad.Damp_Criteria.BS_Manual_List(0), Double)
                    Exit For
                Next i
                ' CInt rounds to the nearest integer, with halves going to even. A value of 10 or
                ' more yields five digits, and Left keeps only the first four, so 12.5 becomes
                ' 12500 and then 1250.
                Dim NumOfDevices As Integer = CInt(dNoOfBrackets * 1000)
                Dim strNumOfDevices As String = String.Format("{0}", NumOfDevices.ToString.PadLeft(4, "0"c))

                Return CType(Stack_Damp_Devices & Separator_String & Number_Of_Damp_String & Left(strNumOfDevices, 4), Int32)
            End Function

            ''' <summary>
            ''' Builds nine flag digits, each 1 when a feature is present and 2 when absent, in the
            ''' order pressure, jackets, breech, nozzles, flare, piping, structural flanges,
            ''' ladders, platforms. A pressure riser with only ladders gives 122222212. No digit is
            ''' 0, so the value always has nine digits and is at most 222222222, which fits in
            ''' Int32.
            ''' </summary>
            Public Function BuildAttachmentCode(ByVal extLoad As BribeLor.Riser.clsRiser) As Integer
                Dim fuj1 As String
                If extLoad.IsPressure = True Then
                    fuj1 = "1"
                Else
                    fuj1 = "2"
                End If

                Dim fuj2 As String
                If extLoad.Jackets.Count > 0 Then
                    fuj2 = "1"
                Else
                    fuj2 = "2"
                End If

                Dim fuj3 As String
                If extLoad.Breech.Count > 0 Then
                    fuj3 = "1"
                Else
                    fuj3 = "2"
                End If

                Dim fuj4 As String
                If extLoad.NozRound.Count > 0 Then
                    fuj4 = "1"
                Else
                    fuj4 = "2"
                End If

                Dim fuj5 As String
                ' The comparison is case-insensitive, so None, NONE and none all count as no
                ' flare.
                If UCase(extLoad.Flare.Type) <> UCase("None") Then
                    fuj5 = "1"
                Else
                    fuj5 = "2"
                End If

                Dim fuj6 As String
                If extLoad.Piping.Count > 0 Then
                    fuj6 = "1"
                Else
                    fuj6 = "2"
                End If

                Dim fuj7 As String
                If extLoad.StrucFlanges.Count > 0 Then
                    fuj7 = "1"
                Else
                    fuj7 = "2"
                End If

                Dim fuj8 As String
                If extLoad.Ladders.Count > 0 Then
                    fuj8 = "1"
                Else
                    fuj8 = "2"
                End If

                Dim fuj9 As String
                If extLoad.Platforms.Count > 0 Then
                    fuj9 = "1"
                Else
                    fuj9 = "2"
                End If

                Return CType(fuj1 & fuj2 & fuj3 & fuj4 & fuj5 & fuj6 & fuj7 & fuj8 & fuj9, Int32)
            End Function

            ''' <summary>
            ''' Builds five flag digits (1 present, 2 absent) in the order vertical stiffeners,
            ''' stiffening rings, refractory, units flag, and then external loads last, even though
            ''' the external-load flag is computed first. With only vertical stiffeners and external
            ''' loads present, and a units value that does not match, the result is 1 &amp; 2 &amp;
            ''' 2 &amp; 2 &amp; 1 = 12221.
            ''' </summary>
            Public Function BuildStiffenerCode(ByVal extLoad As BribeLor.Riser.clsRiser) As Integer
                Dim trm2 As String
                Dim trm3 As String
                Dim trm4 As String
                Dim trm5 As String
                Dim trm1 As String
                If (extLoad.ExtLoads.Count > 0) Then
                    trm1 = "1"
                Else
                    trm1 = "2"
                End If


                If (extLoad.VerStiffs.Count > 0) Then
                    trm2 = "1"
                Else
                    trm2 = "2"
                End If

                If (extLoad.RiserStiffRings.Count > 0) Then
                    trm3 = "1"
                Else
                    trm3 = "2"
                End If

                If (extLoad.Refractory.Count > 0) Then
                    trm4 = "1"
                Else
                    trm4 = "2"
                End If

                ' UCase turns the literal into UNITS. Under the default Option Compare Binary this
                ' comparison is case-sensitive, so only that exact uppercase text yields 1.
                If UCase("Units") = extLoad.Units Then
                    trm5 = "1"
                Else
                    trm5 = "2"
                End If

                Return CType(trm2 & trm3 & trm4 & trm5 & trm1, Int32)

            End Function

            ''' <summary>
            ''' If a builder throws, the fields before it hold new values, the rest keep their old
            ''' ones, and SubmitReport is never reached. The empty Catch also swallows anything
            ''' SubmitReport rethrows, so callers never see a failure.
            ''' </summary>
            Public Sub ComputeAllCodes(ByVal extLoad As BribeLor.Riser.clsRiser)
                Try
                    _SupportCode = BuildSupportCode(extLoad)
                    _StandardCode = BuildStandardCode(extLoad)
                    _DampingCode = BuildDampingCode(extLoad)
                    _AttachmentCode = BuildAttachmentCode(extLoad)
                    _StiffenerCode = BuildStiffenerCode(extLoad)

                    SubmitReport()
                Catch ex As Exception
                End Try

            End Sub

            ''' <summary>
            ''' Sends the stored codes as p1 to p5 after the license ID, using the proxy of the
            ''' connection obtained from ReportBuilder.
            ''' </summary>
            Public Sub SubmitReport()
                ' Does nothing unless the feedback server option is enabled.
                If AppState.GlobalState.UseFeedbackServer = False Then Exit Sub

                Dim request As HttpWebRequest
                Dim response As HttpWebResponse
                Dim stream As Stream
                Dim strReturn As String = String.Empty

                ' Str always returns text for a number, so in practice the zero license ID is what
                ' stops the request here. Or evaluates all three tests without short-circuiting.
                If String.IsNullOrEmpty(Str(AppState.GlobalState.LicenseManager.LicenseID)) = True Or AppState.GlobalState.LicenseManager.LicenseID = 0 Or Str(AppState.GlobalState.LicenseManager.LicenseID) Is Nothing Then Exit Sub

                Try
                    Dim sURL As String = "http://feedback.example/stackreport.aspx?id=" & Str(AppState.GlobalState.LicenseManager.LicenseID)
                    sURL = sURL & "&p1=" & _SupportCode.ToString
                    sURL = sURL & "&p2=" & _StandardCode.ToString
                    sURL = sURL & "&p3=" & _DampingCode.ToString
                    sURL = sURL & "&p4=" & _AttachmentCode.ToString
                    sURL = sURL & "&p5=" & _StiffenerCode.ToString

                    Dim uri As New Uri(sURL)
                    request = CType(WebRequest.Create(uri), HttpWebRequest)
                    request.Method = "GET"
                    request.Proxy = AppState.GlobalState.ReportBuilder.GetConnection().Proxy
                    ' GetResponse throws WebException for HTTP error statuses and network
                    ' failures; the Catch rethrows it to ComputeAllCodes.
                    response = CType(request.GetResponse(), HttpWebResponse)
                    stream = response.GetResponseStream()
                    Dim reader As New StreamReader(stream, System.Text.Encoding.UTF8)
                    strReturn = reader.ReadToEnd()
                Catch ex As Exception
                    Throw ex
                End Try
            End Sub
        End Class
    End Module
End Namespace
