Imports System.IO
Imports com.softwarekey.Client.Licensing
Imports com.softwarekey.Client.WebService.XmlActivationService
Imports com.softwarekey.Client.WebService.XmlLicenseFileService
Imports System.Web.Services.Protocols

Namespace BribeLor.UnmanagedLicense
''' <summary>
''' Adds trial handling, online activation and refresh, and identifier checks on top of
''' WritableLicense. Each operation here that writes the license file writes the aliases first, and
''' the trial paths refuse to save when no alias could be written.
''' </summary>
Public Class UnmanagedLicense
    Inherits WritableLicense

#Region "Member Variables"
    ''' <summary>
    ''' This is zero unless it is assigned. At zero or below, only the seven-day refresh rule
    ''' applies and timed mode is never active.
    ''' </summary>
    Private mCachedDaysBeforeWarnings As Integer
    Private mLicenseFileName As String
#End Region

#Region "Properties"

    Private ReadOnly Property IsRefreshNeeded() As Boolean
        Get
            Dim elapsed As TimeSpan = DateTime.UtcNow.Subtract(SignatureDate)
            ' AndAlso binds tighter than OrElse, so this reads as "older than 7 days, or a warning
            ' period is set and has passed". With mCachedDaysBeforeWarnings = 10, a signature 8
            ' days old needs a refresh and one 5 days old does not.
            If elapsed.TotalDays > 7 OrElse mCachedDaysBeforeWarnings > 0 AndAlso elapsed.TotalDays > mCachedDaysBeforeWarnings Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Private ReadOnly Property IsTimedModeActive() As Boolean
        Get
            Dim elapsed As TimeSpan = DateTime.UtcNow.Subtract(SignatureDate)
            ' Both operands are always evaluated. With mCachedDaysBeforeWarnings = 10, a signature
            ' 12 days old is in timed mode and one 8 days old is not.
            If (mCachedDaysBeforeWarnings > 0 And elapsed.TotalDays > mCachedDaysBeforeWarnings) Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

#End Region

    Public Overloads Function LoadFile() As Boolean
        Dim ret As Boolean
        ' A failed load, such as a missing or unreadable file, falls through to CreateFreshTrial.
        ' The result is True whenever a trial can be restored or created.
        ret = MyBase.LoadFile(mLicenseFileName)
        If Not ret Then ret = CreateFreshTrial()
        Return ret
    End Function

#Region "Public Functions"

    Public ReadOnly Property IsTrial() As Boolean
        Get
            ' An empty InstallationID is what marks a trial. CreateFreshTrial, CreateExpiredTrial
            ' and SaveLicenseFile all clear it.
            Return (InstallationID = "")
        End Get
    End Property

    '
    ' This method can be used to determine if a license is valid or not during program execution.
    ' It is a much more complete and helpful validation method than IsTimeTampered() alone.
    '
    Public Function IsValid() As Boolean

        '
        ' Check to see if the system clocks are showing early dates. 
        '
        Dim sysClockCheck As SystemClockValidation = New SystemClockValidation
        ' The checks run in order, and the first failure sets LastError and returns False.
        If (Not sysClockCheck.Validate) Then

            ' Here you could also report a different message to your user.
            LastError = CType(sysClockCheck, SystemValidation).LastError
            Classes_FileMgmt.mecalogappend(Resources2.StringTable.GetString(10578) & Convert.ToString(CType(sysClockCheck, SystemValidation).LastError))
            Return False
        End If

        '
        ' Check to see if the license was last active as far in the future as the test computer's system clocks.
        '
        Classes_FileMgmt.mecalogappend(Resources2.StringTable.GetString(10648))
        ' Less than one millisecond elapsed means LastUpdated is now or ahead of the clock. A
        ' LastUpdated two hours ahead gives a negative elapsed time and fails with 9301.
        If (DateTime.UtcNow.Subtract(LastUpdated).TotalMilliseconds < 1) Then
            LastError = New LicenseError(9301)
            Classes_FileMgmt.mecalogappend(Resources2.StringTable.GetString(10698) & Convert.ToString(LastError))
            Return False
        End If

        '
        ' Check to see if license is before effective start date or after effective end date
        '
        Classes_FileMgmt.mecalogappend(Resources2.StringTable.GetString(10766))
        Dim LicenseDateValidation As LicenseEffectiveDateValidation = New LicenseEffectiveDateValidation(Me)
        If (Not LicenseDateValidation.Validate()) Then
            LastError = CType(LicenseDateValidation, SystemValidation).LastError
            Return False
        End If

        '
        ' If the license is not a trial and the refresh is needed, attempt it now.
        ' Any failure in this process should not result in an unwanted count down license. 
        ' An expired license will still be expired when it fails to refresh.
        '
        If (Not IsTrial) Then
            ' A failed refresh returns at once. On that path the alias and identifier checks below
            ' are skipped, and validity depends only on whether timed mode is active.
            If (IsRefreshNeeded()) Then
                If Not RefreshLicense Then
                    ' In this case we'll try once to contact the servers, but if we fail,
                    ' then we will treat the license like nothing happened and the license
                    ' will continue to count down if this is set to occur.
                    ' We can count the license down without writing the license to the license file.
                    Classes_FileMgmt.mecalogappend(Resources2.StringTable.GetString(10814))
                    Return (Not IsTimedModeActive)
                End If
            End If
        End If

        ' Check to see if the license alias has the correct data
        Dim MyLicenseAliasValidation As LicenseAliasValidation = New LicenseAliasValidation(AppState.GlobalState.LicenseManager)
        If (Not MyLicenseAliasValidation.Validate()) Then
            LastError = CType(MyLicenseAliasValidation, SystemValidation).LastError
            Return False
        End If
        ' Check to see if the identifiers are correct

        If Not CheckNumberOfTypeIdentifiers() Then Return False


        Return True
    End Function
    ''' <summary>
    ''' Requires at least one matched identifier of each of the three counted types. Authorized
    ''' identifiers of any other type are ignored. A license that authorizes no identifier of one of
    ''' these types always fails with 9400.
    ''' </summary>
    Private Function CheckNumberOfTypeIdentifiers() As Boolean
        Dim NumberOfMB As Integer = 0
        Dim NumberOfCPU As Integer = 0
        Dim NumberOfMAC As Integer = 0
        Dim NumberOfMBFound As Integer = 0
        Dim NumberOfCPUFound As Integer = 0
        Dim NumberOfMACFound As Integer = 0


        For Each authorizedID As SystemIdentifier In AuthorizedIdentifiers
            Dim currentID As SystemIdentifier = Nothing

            For Each testID As SystemIdentifier In CurrentIdentifiers
                ' Only a match found among CurrentIdentifiers counts toward the Found totals.
                If (testID.Equals(authorizedID)) Then
                    currentID = testID
                    Exit For
                End If
            Next
            Select Case authorizedID.Type

                ' Here you can also look through all known identifiers and provide logic for each identifier.
                Case Resources2.StringTable.GetString(10868)
                    NumberOfCPU += 1
                    If (Not currentID Is Nothing) Then NumberOfCPUFound += 1

                Case Resources2.StringTable.GetString(10898)
                    NumberOfMB += 1
                    If (Not currentID Is Nothing) Then NumberOfMBFound += 1
                Case Resources2.StringTable.GetString(10962)
                    NumberOfMAC += 1
                    If (Not currentID Is Nothing) Then NumberOfMACFound += 1
            End Select
        Next
        If (NumberOfMBFound < 1) Or (NumberOfCPUFound < 1) Or (NumberOfMACFound < 1) Then
            LastError = New LicenseError(9400)
            Return False
        Else
            Return True
        End If
    End Function


    Public Function IsValid_OLD() As Boolean
        Dim LicenseAliasCountError As Integer
        Dim ValidLicenseAliases As Integer
        Dim AliasesSaved As Boolean = False

        ' Before checking for a valid license, check for newer licenses in the Aliases
        AliasesSaved = CheckAliases(LicenseAliasCountError, ValidLicenseAliases)
        ' CheckAliases may set LastError. It is cached here because later steps overwrite
        ' LastError.
        Dim AliasError As LicenseError = LastError

        Try
            If (DateTime.Compare(LastUpdated, DateTime.UtcNow) > 0) Then
                LastError = New LicenseError(9203)
                Return False
            End If
        Catch ex As Exception
            LastError = New LicenseError(9205, ex)
            Return False
        End Try

        Dim LatestAlias As LicenseAlias = LicenseAlias.GetMostCurrentAlias(Aliases)
        ' A newer alias replaces the license in memory and on disk before the remaining checks, so
        ' they run against the newest copy.
        If (DateTime.Compare(LatestAlias.LastUpdated, LastUpdated) > 0) Then
            ' If we found a newer alias, then save it to the license file
            WriteAliasToLicenseFile(LatestAlias, mLicenseFileName)
            ' Now load the new alias to become the license in memory
            Me.Load(LatestAlias.Contents)
            ' Finally, write the additional aliases to the license
            Dim TotalAliases As Integer
            Dim ValidAliases As Integer
            WriteAliases(TotalAliases, ValidAliases)
        End If

        If Not AliasesSaved Then
            ' If the alias had errors but no aliases were saved,
            ' then return our cached error. This error contains the
            ' server time error that occurred at an earlier date.
            If (ValidLicenseAliases < 1 OrElse AliasError.ErrorNumber = 9205) Then ' Fail if any server connectivity error
                LastError = AliasError
                Return False
            End If
        End If

        '
        ' Check to see if the system clocks are showing early dates. 
        '
        Dim sysClockCheck As SystemClockValidation = New SystemClockValidation()
        If (Not sysClockCheck.Validate()) Then
            ' Here you could also report a different message to your user.
            LastError = CType(sysClockCheck, SystemValidation).LastError
            Return False
        End If

        '
        ' Check to see if the license was last active as far in the future as the test computer's current time.
        '
        If (DateTime.UtcNow.Subtract(LastUpdated).TotalMilliseconds < 1) Then
            LastError = New LicenseError(9301)
            Return False
        End If


        If (IsTrial) Then

            ' We need a little extra verification for checking expiration of trials.
            ' Check to see if today is before the start date of the trial
            Try
                ' Trial dates compare local calendar days, while the elapsed-time checks above use
                ' UTC.
                If (DateTime.Compare(DateTime.Now.Date, EffectiveStartDate.Date) < 0) Then
                    LastError = New LicenseError(9202)
                    Return False
                End If
            Catch e As Exception
                LastError = New LicenseError(9001, e)
                Return False
            End Try

            ' Check to see if today is past the end date of the trial
            Try
                If (DateTime.Compare(DateTime.Now.Date, EffectiveEndDate.Date) > 0) Then
                    LastError = New LicenseError(9203)
                    Return False
                End If
            Catch e As Exception
                LastError = New LicenseError(9001, e)
                Return False
            End Try

        Else
            ' If the license is not a trial and the refresh is needed, attempt it now.
            ' Any failure in this process should not result in an unwanted count down license. 
            ' An expired license will still be expired when it fails to refresh.
            If (IsRefreshNeeded()) Then
                If (Not RefreshLicense()) Then

                    ' In this case we'll try once to contact the servers, 
                    ' but if we fail, then we will treat the license 
                    ' like nothing happened and the license will continue 
                    ' to count down if this is set to occur. 
                    ' We can count the license down without writing the license to the license file.
                    Return (Not IsTimedModeActive)
                End If
            End If
        End If

        '
        ' If the time check against the servers fails because the system clock
        ' is behind the license, return false.
        ' 
        If Not CheckTimeAgainstServers() Then
            If (LastError.ErrorNumber = 9301) Then
                Return False
            End If
        End If

        ' Check to see if the identifiers are correct
        If (NumberOfMatchingIdentifiers < 1) Then
            LastError = New LicenseError(9400)
            Return False
        End If
        Return True
    End Function

    ' This method can be used to create a count down license
    ' Create this type of license first to protect your software
    Public Function CreateFreshTrial() As Boolean

        ' We don't need the counts from this function
        Dim LicenseAliasCountError As Integer
        ' Restores the newest trial from the aliases when one exists and otherwise starts a new
        ' one. A call made while an alias still records the trial does not restart it.
        Dim ValidLicenseAliases As Integer

        ' We don't need the outputs of CheckAliases
        CheckAliases(LicenseAliasCountError, ValidLicenseAliases)

        ' Assure that the last known trial is used to try and save another trial 
        Dim LatestAlias As LicenseAlias = LicenseAlias.GetMostCurrentAlias(Aliases)
        If Not File.Exists(LatestAlias.ToString) Then
        Else
            Me.Load(LatestAlias.Contents)
        End If

        ' A DateTime compared with Nothing is compared with DateTime.MinValue. This is true only
        ' when the latest alias has been written at least once and the loaded product matches. In
        ' that case the existing trial is kept rather than restarted.
        If (DateTime.Compare(LatestAlias.LastUpdated, Nothing) <> 0 And Product.ProductID = 5968) Then
            ' if a trial alias has the correct product, use all the latest data
            WriteAliasToLicenseFile(LatestAlias, mLicenseFileName)
            ' Now load the new alias to become the license in memory
            Me.Load(LatestAlias.Contents)
            Dim TotalAliases As Integer
            Dim ValidAliases As Integer
            ' Finally, write the additional aliases to the license
            WriteAliases(TotalAliases, ValidAliases)

            Return True
        End If

        Product.ProductID = 5968
        LicenseID = 0
        Me.InstallationName = ""
        InstallationID = ""
        EffectiveStartDate = DateTime.Now.Date
        ' The new trial runs from today's date to 30 days later: started on day D, it ends on
        ' D+30.
        EffectiveEndDate = DateTime.Now.Date.AddDays(30)

        Dim TotalAliases2 As Integer
        Dim ValidAliases2 As Integer
        WriteAliases(TotalAliases2, ValidAliases2)


        ' Without at least one written alias the trial is not saved to the license file, so a
        ' trial never exists in the file alone.
        If (ValidAliases2 < 1) Then
            Return False
        End If


        ' Now save the license file
        Return (Me.WriteLicenseFile(mLicenseFileName))

    End Function

    ''' <summary>
    ''' Promotes the newest alias to the license file, then clears InstallationID, so what is saved
    ''' reads as a trial under IsTrial.
    ''' </summary>
    Public Function SaveLicenseFile() As Boolean
        ' We don't need the counts from this function
        Dim LicenseAliasCountError As Integer
        Dim ValidLicenseAliases As Integer

        ' We don't need the outputs of CheckAliases
        CheckAliases(LicenseAliasCountError, ValidLicenseAliases)

        ' Assure that the latest alias is used
        Dim LatestAlias As LicenseAlias = LicenseAlias.GetMostCurrentAlias(Aliases)
        If (DateTime.Compare(LatestAlias.LastUpdated, Nothing) <> 0) Then
            ' if an alias exists, write it to the license file
            WriteAliasToLicenseFile(LatestAlias, mLicenseFileName)
            ' Finally, write the additional aliases to the license
            Dim TotalAliases As Integer
            Dim ValidAliases As Integer
            WriteAliases(TotalAliases, ValidAliases)
        End If

        ' Clearing this makes IsTrial true for the saved license.
        InstallationID = ""


        Dim TotalAliases2 As Integer
        Dim ValidAliases2 As Integer
        WriteAliases(TotalAliases2, ValidAliases2)

        If (ValidAliases2 < 1) Then
            Return False
        End If

        ' Now save the license file
        Return (Me.WriteLicenseFile(mLicenseFileName))
    End Function

    ' This method can be used to create a count down license
    Public Function CreateExpiredTrial() As Boolean
        InstallationID = ""   ' this sets an expired trial as a trial and not a license
        ' Start and end are both yesterday, so the end date is already past on the day this runs
        ' and stays past.
        EffectiveStartDate = DateTime.Now.Date.AddDays(-1)      ' prevents a user from going back and renewing the trial
        EffectiveEndDate = DateTime.Now.Date.AddDays(-1)

        Dim totalAliases As Integer, validAliases As Integer
        WriteAliases(totalAliases, validAliases)

        If (validAliases < 1) Then
            Return False
        End If

        ' Now save the license file
        Return (Me.WriteLicenseFile(mLicenseFileName))

    End Function

    ' This method can be used to activate the license against the activation web service
    Public Function ActivateOnline(licenseId As Integer, password As String) As Boolean

        ' The response is loaded into memory before the aliases and the file are written, so both
        ' receive the activated contents. A failed alias write does not stop the file write here.
        Dim Response As String = ""

        ' Use the same parameters each time the web service is invoked for activation
        Dim ActivationService As XmlActivationService = AppState.GlobalState.ReportBuilder.CreateActivationService()
        If ActivationService Is Nothing Then
            LastError = AppState.GlobalState.ReportBuilder.LastError
            Return False
        End If


        ' Run the activation logic and return the activation response
        If (Not ActivateInstallationLicenseFile(licenseId, password, ActivationService, Response)) Then Return False

        If (Not [Load](Response)) Then
            Return False

        End If
        ' Now write the activated license to the license file
        Dim TotalAliases As Integer, ValidAliases As Integer
        WriteAliases(TotalAliases, ValidAliases)
        Return (Me.WriteLicenseFile(mLicenseFileName))

    End Function

    ' This method can be used to deactivate the license against the activation web service
    Public Function DeactivateOnline() As Boolean
        ' The information from the last activation or refresh is passed back
        ' to the activation web service so the service can deactivate the installation.
        Dim ActivationService As XmlActivationService = AppState.GlobalState.ReportBuilder.CreateActivationService()
        ' Returns False with the provider's LastError when no service could be created, such as
        ' when the user cancels the proxy prompt.
        If ActivationService Is Nothing Then
            LastError = AppState.GlobalState.ReportBuilder.LastError
            Return False
        End If

        If (Not DeactivateInstallation(ActivationService)) Then Return False

        ' After deactivation we can ask the user to transfer the license to another
        ' installation or run the activation process again with the same or new
        ' installation ID.

        Return True
    End Function

    ' This method can be used to refresh a license and write the license back to disk
    Public Overloads Function RefreshLicense() As Boolean
        Dim bSaveLicense As Boolean = False

        ' With expiration checks off or no config path, no request is made and False is returned.
        ' IsValid then falls back to the timed-mode test.
        If Not AppState.GlobalState.CheckForExpiration Or AppState.GlobalState.ConfigFilePath = Nothing Then Return False


        Dim ActivationService As XmlLicenseFileService = AppState.GlobalState.ReportBuilder.CreateLicenseFileService()
        If ActivationService Is Nothing Then
            LastError = AppState.GlobalState.ReportBuilder.LastError
            Classes_FileMgmt.mecalogappend(Resources2.StringTable.GetString(11010) & Convert.ToString(LastError) & Resources2.StringTable.GetString(11058))
            Return False
        End If
        Dim sNewLicenseFile As String = ""
        If (Not MyBase.RefreshLicense(ActivationService, sNewLicenseFile)) Then
            ' These extended errors turn the license into an expired trial. The result of that
            ' conversion is not checked, and False is returned either way.
            If ((LastError.ExtendedErrorNumber = 5010) Or (LastError.ExtendedErrorNumber = 5015) Or (LastError.ExtendedErrorNumber = 5016) Or (LastError.ExtendedErrorNumber = 5017)) Then
                Me.CreateExpiredTrial()
                Classes_FileMgmt.mecalogappend(Resources2.StringTable.GetString(11010) & Str(LastError.ExtendedErrorNumber) & Resources2.StringTable.GetString(11160))
            End If
            Return False
        End If
        ' The file is rewritten only after the refreshed contents load. A load failure leaves the
        ' file as it was.
        If Not [Load](sNewLicenseFile) Then Return False
        Dim TotalAliases As Integer, ValidAliases As Integer
        WriteAliases(TotalAliases, ValidAliases)
        bSaveLicense = MyBase.WriteLicenseFile(mLicenseFileName)
        Classes_FileMgmt.mecalogappend(Resources2.StringTable.GetString(11216) & mLicenseFileName)
        Return bSaveLicense
    End Function

#End Region

    Friend Function GetLicenseFilePath() As String
        Return mLicenseFileName
    End Function

End Class

End Namespace
