' Holds a project's risers together with project-wide data such as reference elevations, analysis
' settings, load cases, design tips, company and project details, lift data and report lists.
' Encl_Elev and Base_Dist read and write through RefElevs, while setting Units or Lift copies the
' value onto each riser already in the list. Query functions scan the risers to report whether any
' is corroded, pressurized, guyed or hot, or whether all are lined, and NumGuys totals their guy
' counts. GetProjectInfo and GetCompanyInfo turn descriptive text into left-aligned report lines
' in a clsOutput_Collection. The scanning and report functions rethrow errors when
' GlobalState.ShowErrors is off; otherwise they log the error and turn autosave off.
Imports AppState
Imports ErrorLogging
Imports MecaLibrary
Imports MecaLibrary.Meca_CheckOutput
Imports MecaLibrary.Meca_DesignTips
Imports MecaLibrary.Meca_FEA
Imports MecaLibrary.Meca_Loading
Imports MecaLibrary.Meca_RefElevs
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.Module_Eyeshot
Imports IxmeTo
Imports IxmeTo.Module_Codes
Imports IxmeTo.Module_Defl_Criteria
Imports IxmeTo.Module_GeneralInfo
Imports IxmeTo.Module_Lift
Imports IxmeTo.Module_WorstRisStress
Imports IxmeTo.Riser_Corrosion
Imports IxmeTo.Riser_Pressure
Imports Resources2

Namespace BribeLor
Partial Public Module Riser


    Partial Public Class clsRiser_Collection
        Inherits CollectionBase

        ''' <summary>
        ''' Each backing field starts with its own new instance, so a getter backed by one of them
        ''' returns a usable object before anything is assigned; the constructor replaces several of
        ''' these again.
        ''' </summary>
        Private _refElevations As New clsRefElevs
        Private _analysisSettings As New Classes_Settings.clsSettings_Analysis
        Private _codeList As New clsCodes
        Private _configsNf As New clsConfig_Collection
        Private _configs As New clsConfig_Collection
        Private _entityChanges As New clsEntityChange_Collection
        Private _deflCriteria As New clsDefl_Criteria
        Private _dynModes As New clsDynMode_Collection
        Private _loadCombos As New clsLoadCombo_Collection
        Private _loadPrimaries As New clsLoadPrimary_Collection
        Private _reservedList As New ArrayList
        Private _toc As New clsTOC_Collection
        Private _designTips As New clsDesignTip_Collection
        Private _companyInfo As New clsCompanyInfo
        Private _projectInfo As New clsProjectInfo
        Private _lift As New clsLift
        Private _dirList As New ArrayList
        Private _worstRiserStress As New clsWorstRisStress_Collection
        Private _checkOutputs As New clsCheckOutput_Collection

        ''' <summary>
        ''' Appends the riser without copying Units or Lift onto it; those are pushed to risers only
        ''' when the properties are set, so set them after adding risers that must share them.
        ''' </summary>
        Sub Add(ByVal Riser_Inst As clsRiser)

            List.Add(Riser_Inst)

        End Sub

        Public Sub New()
            MyBase.New()
            ' Clear empties the riser list before the assignments below, so the Units and Lift
            ' setters have no risers to update here and only store the collection-level values.
            Clear()

            'this doesn't get set to a default value like the constructors in the classes do
            Stack_Ht = 0
            If RefElevs Is Nothing Then RefElevs = New Meca_RefElevs.clsRefElevs

            If Settings Is Nothing Then Settings = New Classes_Settings.clsSettings_Analysis

            If Codes Is Nothing Then Codes = New clsCodes
            chg_MainViewport.Clear()
            If Me.Defl_Criteria Is Nothing Then Defl_Criteria = New clsDefl_Criteria
            DynModes_All.Clear()
            LoadCombos.Clear()
            PrimaryLoads.Clear()
            List_WindPress.Clear()
            ' Assigning through the Units property rather than the field runs its setter loop,
            ' which is empty at this point because the list was just cleared.
            Units = StringTable.GetString(2008)
            TOC.Clear()
            DesignTips.Clear()
            ' Field initializers have already run before this constructor body, so these three
            ' assignments swap the instances created at declaration for new ones.
            CompanyInfo = New clsCompanyInfo
            ProjInfo = New clsProjectInfo
            Lift = New clsLift
            DirList.Clear()
        End Sub

        ''' <summary>
        ''' The value is held only in RefElevs, not in this class, so assigning a different RefElevs
        ''' object also changes what Encl_Elev and Base_Dist return.
        ''' </summary>
        Public Property Encl_Elev As Double
            Get
                Return RefElevs.Encl_Elev
            End Get
            Set(ByVal value As Double)
                RefElevs.Encl_Elev = value
            End Set
        End Property

        Public Property Base_Dist As Double
            Get
                Return RefElevs.Base_Dist
            End Get
            Set(ByVal value As Double)
                RefElevs.Base_Dist = value
            End Set
        End Property

        ''' <summary>
        ''' Recomputed on every read by summing each riser's guy count; an empty list gives zero,
        ''' and risers with 3 and 0 guys give 3.
        ''' </summary>
        Public ReadOnly Property NumGuys As Integer
            Get
                Dim iNumGuys As Integer
                For Each rs As clsRiser In List
                    iNumGuys += rs.Guys.NumGuys()
                Next
                Return iNumGuys
            End Get
        End Property

        ''' <summary>
        ''' The getter returns the stored collection-level text; the setter also overwrites Units on
        ''' every riser currently in the list.
        ''' </summary>
        Property Units As String
            Get
                Return _reportText
            End Get
            Set(ByVal value As String)
                _reportText = value

                ' Only risers present at the moment of assignment are updated; risers added later
                ' keep whatever Units they already had.
                For Each rs As clsRiser In List
                    rs.Units = value
                Next

            End Set
        End Property

        Public Property TOC As clsTOC_Collection
            Get
                Return _toc
            End Get
            Set(ByVal value As clsTOC_Collection)
                _toc = value
            End Set
        End Property

#Region "LoadCombos"
        Public Property LoadCombos As clsLoadCombo_Collection
            Get
                Return _loadCombos
            End Get
            Set(ByVal value As clsLoadCombo_Collection)
                _loadCombos = value
            End Set
        End Property
#End Region

#Region "PrimaryLoads"
        Public Property PrimaryLoads As clsLoadPrimary_Collection
            Get

                ' The getter never builds the collection itself: when the field is Nothing it
                ' calls Loads_Primary with all-Nothing arguments and False, then returns whatever
                ' the field holds afterwards.
                If _loadPrimaries Is Nothing Then
                    Loads_Primary(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, False)
                End If

                Return _loadPrimaries
            End Get
            Set(ByVal value As clsLoadPrimary_Collection)
                _loadPrimaries = value
            End Set
        End Property
#End Region

#Region "Design Tips"
        Public Property DesignTips As clsDesignTip_Collection
            Get
                Return _designTips
            End Get
            Set(ByVal value As clsDesignTip_Collection)
                _designTips = value
            End Set
        End Property

#End Region

#Region "List_WindPress"
        ''' <summary>
        ''' The setter stores the list as given and sorts nothing, so any ordering of the wind
        ''' pressures comes from the caller.
        ''' </summary>
        Public Property List_WindPress As ArrayList 'Of sorted wind presures
            Get
                Return _reservedList
            End Get
            Set(ByVal value As ArrayList)
                _reservedList = value
            End Set
        End Property
#End Region

#Region "Company Info"
        Public Property CompanyInfo As clsCompanyInfo 'General info (Company info)
            Get
                Return _companyInfo
            End Get
            Set(ByVal value As clsCompanyInfo)
                _companyInfo = value
            End Set
        End Property
#End Region

#Region "Project Info"
        Public Property ProjInfo As clsProjectInfo 'project info 
            Get
                Return _projectInfo
            End Get
            Set(ByVal value As clsProjectInfo)
                _projectInfo = value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' An index past the end returns Nothing instead of throwing, so index 3 in a two-riser
        ''' list gives Nothing; a negative index is not checked here and goes straight to List.
        ''' </summary>
        Default ReadOnly Property Item(ByVal index As Integer) As clsRiser
            Get
                If index > List.Count - 1 Then
                    Return Nothing
                End If
                Return CType(List(index), clsRiser)
            End Get
        End Property

#Region "LiftArms"
        Public Property Lift As clsLift
            Get
                Return _lift
            End Get
            Set(ByVal value As clsLift)
                _lift = value
                ' Every riser receives the same clsLift reference, so a change made through one
                ' riser's Lift is seen through all of them and through this property.
                For Each rs As clsRiser In List
                    rs.Lift = value
                Next

            End Set
        End Property
#End Region

        Public Property DirList As ArrayList
            Get
                Return _dirList
            End Get
            Set(ByVal value As ArrayList)
                _dirList = value
            End Set
        End Property

        Public Sub Remove(ByVal index As Integer)
            ' An out-of-range index shows a message box instead of raising an exception, so the
            ' call returns normally whether or not a riser was removed.
            If index > Count - 1 Or index < 0 Then
                MessageBox.Show(StringTable.GetString(99182))
            Else
                List.RemoveAt(index)
            End If
        End Sub

        ''' <summary>
        ''' Returns True when at least one corrosion entry on any riser is greater than zero; an
        ''' empty list, or entries that are all zero or negative, give False.
        ''' </summary>
        Function IsCorroded() As Boolean

            Try

                Dim bCorroded As Boolean = False

                For Each rs As clsRiser In List

                    With rs

                        If .Corrosion.Count > 0 Then

                            For Each crs As clsCorrosion In .Corrosion

                                If crs.Corrosion > 0 Then
                                    bCorroded = True
                                    ' Exit For leaves only the inner corrosion loop; the outer
                                    ' loop keeps visiting the remaining risers, but the flag stays
                                    ' True.
                                    Exit For
                                End If

                            Next

                        End If

                    End With

                Next

                Return bCorroded

            Catch ex As Exception

                ' With ShowErrors off the exception goes back to the caller; with it on the error
                ' is written to the export folder, autosave is switched off and the function ends
                ' without a Return, so it yields False.
                If Not GlobalState.ShowErrors Then
                    Throw ex
                Else
                    ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                    GlobalState.IsAutoSave = False
                End If

            End Try

        End Function

        ''' <summary>
        ''' Same scan as IsCorroded over each riser's Pressures, True as soon as any pressure value
        ''' is above zero.
        ''' </summary>
        Function IsPressure() As Boolean

            Dim bPressure As Boolean = False

            Try

                For Each rs As clsRiser In List

                    With rs

                        If .Pressures.Count > 0 Then

                            For Each crs As clsPressure In .Pressures

                                If crs.Pressure > 0 Then
                                    bPressure = True
                                    Exit For
                                End If

                            Next

                        End If

                    End With

                Next

                Return bPressure

            Catch ex As Exception
                ' Same error rule as IsCorroded: rethrow when ShowErrors is off, otherwise log,
                ' disable autosave and fall through to return False.
                If Not GlobalState.ShowErrors Then
                    Throw ex
                Else
                    ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                    GlobalState.IsAutoSave = False
                End If
            End Try

        End Function

        Function IsGuyed() As Boolean

            Try

                ' The function name is used as the result variable, so an empty list or risers
                ' with no guy sets leave it False, and the first riser with at least one guy set
                ' returns True at once.
                IsGuyed = False

                For Each rs As clsRiser In List

                    With rs

                        If .Guys.GuySets.Count > 0 Then
                            Return True
                        End If

                    End With

                Next

            Catch ex As Exception
                ' A logged error leaves the result at the False assigned above.
                If Not GlobalState.ShowErrors Then
                    Throw ex
                Else
                    ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                    GlobalState.IsAutoSave = False
                End If
            End Try

        End Function

        Function IsLined() As Boolean

            ' Starts True so that an empty list counts as lined; the first riser that is not lined
            ' returns False without checking the rest.
            Dim bLined As Boolean = True

            Try

                For Each rs As clsRiser In List

                    If rs.IsLined = False Then
                        bLined = False
                        Return bLined
                    End If

                Next

                Return bLined

            Catch ex As Exception
                ' On a logged error the function ends without a Return and yields False, the
                ' opposite of the empty-list result.
                If Not GlobalState.ShowErrors Then
                    Throw ex
                Else
                    ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                    GlobalState.IsAutoSave = False
                End If
            End Try

        End Function

        Public Function IsHot() As Boolean
            Try
                Dim bHot As Boolean = False
                For Each rs As clsRiser In List
                    With rs
                        ' Every riser is tested against the single installation temperature from
                        ' Settings, and the loop has no early exit, so all risers are checked even
                        ' after one is found hot.
                        If .RisMatls.AnyHot(Settings.Install_Temp) Then
                            bHot = True
                        End If
                    End With
                Next
                Return bHot
            Catch ex As Exception
                If Not GlobalState.ShowErrors Then
                    Throw ex
                Else
                    ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                    GlobalState.IsAutoSave = False
                End If
            End Try

        End Function

        ''' <summary>
        ''' Builds one report line per non-blank field, each prefixed by its own string-table label,
        ''' in the order client, project number, location, designer, description; blank fields
        ''' produce no line, so the output may be empty.
        ''' </summary>
        Public Function GetProjectInfo(ByVal ProjectInfo As clsProjectInfo) As clsOutput_Collection

            Dim Output As New clsOutput_Collection

            Try
                Dim sLine As String = ""

                ' Each field is trimmed before it is tested, so a Nothing ProjectInfo or Nothing
                ' field throws here and is handled by the catch below, leaving Output holding only
                ' the lines added before the failure.
                If Not String.IsNullOrEmpty(ProjectInfo.ClientName.Trim) Then
                    sLine = StringTable.GetString(99218) & ProjectInfo.ClientName.Trim
                End If
                If Not String.IsNullOrEmpty(sLine.Trim) Then
                    Output.AddLine(sLine, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                End If

                sLine = ""
                If Not String.IsNullOrEmpty(ProjectInfo.ProjectNumber.Trim) Then
                    sLine = StringTable.GetString(99246) & ProjectInfo.ProjectNumber.Trim
                End If
                If Not String.IsNullOrEmpty(sLine.Trim) Then
                    Output.AddLine(sLine, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                End If

                sLine = ""
                If Not String.IsNullOrEmpty(ProjectInfo.ProjectLocation.Trim) Then
                    sLine = StringTable.GetString(99276) & ProjectInfo.ProjectLocation.Trim
                End If
                If Not String.IsNullOrEmpty(sLine.Trim) Then
                    Output.AddLine(sLine, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                End If

                sLine = ""
                If Not String.IsNullOrEmpty(ProjectInfo.Designer.Trim) Then
                    sLine = StringTable.GetString(99306) & ProjectInfo.Designer.Trim
                End If
                If Not String.IsNullOrEmpty(sLine.Trim) Then
                    Output.AddLine(sLine, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                End If

                sLine = ""
                If Not String.IsNullOrEmpty(ProjectInfo.ProjectDescription.Trim) Then
                    sLine = StringTable.GetString(99336) & ProjectInfo.ProjectDescription.Trim
                End If
                If Not String.IsNullOrEmpty(sLine.Trim) Then
                    Output.AddLine(sLine, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
                End If
            Catch ex As Exception
                If Not GlobalState.ShowErrors Then
                    Throw ex
                Else
                    ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                    GlobalState.IsAutoSave = False
                End If
            End Try
            ' Output is returned even after a logged error, so callers may receive a partial list
            ' rather than an exception.
            Return Output

        End Function

        ''' <summary>
        ''' Builds report lines for company name, two or three address lines and a combined city,
        ''' state and zip line, skipping any that end up blank.
        ''' </summary>
        Public Function GetCompanyInfo(ByVal CompanyInfo As clsCompanyInfo) As clsOutput_Collection
            Dim Output As New clsOutput_Collection

            Try

                Dim bCityStZip As Boolean = False
                Dim bState As Boolean = False
                Dim TitleColumn As Integer = 45
                Dim sCityStZip As String = ""
                Dim sAddress1 As String = ""
                Dim sAddress2 As String = ""
                Dim CityStZip As String = ""
                Dim sText As String
                Dim sAddress5 As String
                Dim sAddress6 As String

                'Company Info

                If CompanyInfo Is Nothing Then
                    ' A missing CompanyInfo is replaced by a clone of a default instance, so the
                    ' trimming below works on that default object instead of failing on Nothing.
                    Dim tmpCompany As New Module_GeneralInfo.clsCompanyInfo
                    CompanyInfo = tmpCompany.Clone
                End If

                sText = ""
                sAddress5 = ""
                sAddress6 = ""

                If Not String.IsNullOrEmpty(CompanyInfo.CompanyName.Trim) Then sText = StringTable.GetString(99372) & CompanyInfo.CompanyName.Trim
                If Not String.IsNullOrEmpty(sText.Trim) Then Output.AddLine(sText, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                sText = ""
                If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress1.Trim) Then sText = StringTable.GetString(99396) & CompanyInfo.CompanyAddress1.Trim
                If Not String.IsNullOrEmpty(sText.Trim) Then Output.AddLine(sText, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                sText = ""
                If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress2.Trim) Then sText = StringTable.GetString(99424) & CompanyInfo.CompanyAddress2.Trim
                If Not String.IsNullOrEmpty(sText.Trim) Then Output.AddLine(sText, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                sText = ""
                ' Address3 and the city line below reuse the same label as Address2, so only the
                ' first address line and the name carry distinct labels.
                If Not String.IsNullOrEmpty(CompanyInfo.CompanyAddress3.Trim) Then sText = StringTable.GetString(99424) & CompanyInfo.CompanyAddress3.Trim
                If Not String.IsNullOrEmpty(sText.Trim) Then Output.AddLine(sText, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

                ' City, state and zip are joined with the separator from string 99436, and a part
                ' only gets the separator when something already precedes it; for City "Austin",
                ' State "TX" and a blank zip the result is Austin, separator, TX, while a blank
                ' city lets the state become the first part.
                If Not CompanyInfo.CompanyCity Is Nothing Then
                    If String.IsNullOrEmpty(CityStZip.Trim) Then
                        CityStZip = CompanyInfo.CompanyCity.Trim
                    Else
                        CityStZip = CityStZip & StringTable.GetString(99436) & CompanyInfo.CompanyCity.Trim
                    End If
                End If
                If Not CompanyInfo.CompanyState Is Nothing Then
                    If String.IsNullOrEmpty(CityStZip.Trim) Then
                        CityStZip = CompanyInfo.CompanyState.Trim
                    Else
                        CityStZip = CityStZip & StringTable.GetString(99436) & CompanyInfo.CompanyState.Trim
                    End If
                End If
                ' Zip alone is also checked for blank text after the Nothing test, so a blank zip
                ' adds no separator.
                If Not CompanyInfo.CompanyZip Is Nothing Then
                    If Not String.IsNullOrEmpty(CompanyInfo.CompanyZip.Trim) Then
                        If String.IsNullOrEmpty(CityStZip.Trim) Then
                            CityStZip = CompanyInfo.CompanyZip.Trim
                        Else
                            CityStZip = CityStZip & StringTable.GetString(99436) & CompanyInfo.CompanyZip.Trim
                        End If
                    End If
                End If
                ' The joined text is trimmed again so that a result made only of spaces produces
                ' no line.
                If Not String.IsNullOrEmpty(CityStZip.Trim) Then
                    sCityStZip = CityStZip.Trim
                End If
                sText = ""
                If Not String.IsNullOrEmpty(sCityStZip.Trim) Then sText = StringTable.GetString(99424) & sCityStZip.Trim
                ' sCityStZip is cleared once its text has been copied into sText, which is the
                ' only value used for the output line.
                sCityStZip = ""
                If Not String.IsNullOrEmpty(sText.Trim) Then Output.AddLine(sText, Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)

            Catch ex As Exception
                If Not GlobalState.ShowErrors Then
                    Throw ex
                Else
                    ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
                    GlobalState.IsAutoSave = False
                End If
            End Try

            ' As with GetProjectInfo, the collection is returned even when an error was logged,
            ' possibly holding only some of the lines.
            Return Output

        End Function

        ''' <summary>
        ''' Asks each riser, in list order, to clear all of its sequences, then forces a full
        ''' garbage collection.
        ''' </summary>
        Private Sub ClearSequences()
            'Clear sequence all risers
            For ris As Integer = 0 To List.Count - 1
                Dim rs As clsRiser = CType(List(ris), clsRiser)
                rs.ClearSequenceAll()
            Next

            ' Collecting generation 2 and then waiting for finalizers makes the memory released by
            ' the cleared sequences reclaimed before this method returns, at the cost of blocking
            ' until finalizers finish.
            GC.Collect(2)
            GC.WaitForPendingFinalizers()

        End Sub

    End Class

End Module
End Namespace
