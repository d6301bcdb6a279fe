' Lets a user edit the connection hardware of every guy set in a clsGuySys through two grids.
' dgvStackConn holds the guy termination and shackle size, and dgvDeadManConn holds the
' adjustment, end termination, adjustment type and adjustment size. LaunchForm clones the caller's
' guy system twice: Guys is the copy the form edits, and FormGuys is the copy it hands back after
' the modal dialog closes. The Load handler builds one row per guy set in both grids and locks or
' fills cells by wire type and diameter band. Click handlers open helper forms, and the auto-size
' buttons recompute sizes from the hardware data tables. cmdOK_Click validates, copies the grid
' values into Guys and snapshots Guys into FormGuys; cancelling leaves FormGuys as the untouched
' clone.
Imports System.IO
Imports System.Math
Imports DevDept.Eyeshot.Translators
Imports DevDept.Eyeshot.Entities
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Graphics
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports MecaLibrary
Imports MecaLibrary.clsMeca_Tools
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaUnits
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data.OleDb
Imports MecaLibrary.Module_Guys

Public Class frmGuyHardware
    ''' <summary>
    ''' True while the form writes cells itself: during Load, around the stack helper form, and
    ''' while resetting a shackle size. dgvStackConn_CellValueChanged ignores changes while it is
    ''' set, so only user edits are checked.
    ''' </summary>
    Dim IsLoading As Boolean = False
    Dim IsOkClick As Boolean = False
    ''' <summary>
    ''' Load sets this False; cmdCompSize_Click sets it True after writing a computed size. While it
    ''' is True, the code that reads it skips the 2.75X24 size default and does not copy the stored
    ''' adjustment type and size into the row.
    ''' </summary>
    Public CompTBSize As Boolean
    ''' <summary>
    ''' Set True by both cancel handlers before closing, so code holding the form can tell a cancel
    ''' from OK. LaunchForm itself does not read it.
    ''' </summary>
    Public Cancel As Boolean
    ''' <summary>
    ''' Holds the cell last passed to cbAdj_SelectedIndexChanged; that handler reads and rewrites
    ''' its Value and ReadOnly through this field.
    ''' </summary>
    Dim cbAdj As DataGridViewCell
    ''' <summary>
    ''' Standalone ComboBox objects created with the form rather than grid cells. Their handlers
    ''' read their Text and act on the grid's current row.
    ''' </summary>
    Private cbEndTerm As New ComboBox
    Private cbGuyTerm As New ComboBox
    Private cmdDdmConnHelp As Button
    Private cmdStkConnHelp As Button
    Private _Units_Form As String
    ''' <summary>
    ''' Working copy the form edits. It is kept apart from _FormGuys so edits reach the caller only
    ''' when cmdOK_Click clones them across.
    ''' </summary>
    Private _Guys As New clsGuySys
    ''' <summary>
    ''' Copy handed back by LaunchForm. It holds the caller's original data until cmdOK_Click
    ''' replaces it with a clone of the edited Guys.
    ''' </summary>
    Private _FormGuys As New clsGuySys
    ''' <summary>
    ''' Elev_Adj is added to each guy set's Elev before the value is shown in dgvGuyElv. The three
    ''' elevation values are also passed on to the settings and stack helper forms.
    ''' </summary>
    Private _Elev_Max As Double
    Private _Elev_Min As Double
    Private _Elev_Adj As Double
    ''' <summary>
    ''' One form-wide flag, not one per row. cbAdj_SelectedIndexChanged clears it and sets it when
    ''' the stored size is missing from the expected list; fnValidate then fails on the first guy
    ''' set with a nonempty adjustment size.
    ''' </summary>
    Friend AdjSizeNotFound As Boolean
    ''' <summary>
    ''' Design load used by SizeJawEye and SizeJawJaw. When it is zero, they fall back to a fraction
    ''' of the guy set's BS.
    ''' </summary>
    Private _MaxGuyLoad As Double
    ''' <summary>
    ''' Chooses the fallback divisor in the jaw sizing methods: 3 when True, 2 when False. It is
    ''' also passed to the shackle and turnbuckle auto-size calculations.
    ''' </summary>
    Private _ASD As Boolean
    ''' <summary>
    ''' One-based row number of the last clicked helper button. frmDdmConnHelp receives GWIndex - 1,
    ''' the zero-based guy set index.
    ''' </summary>
    Private _GWIndex As Integer
    ''' <summary>
    ''' A single list shared by GetAdjSizeDataSource and GetShackleSizeDataSource. Each call clears
    ''' and refills it and returns this same object, so a list returned earlier changes when either
    ''' function runs again.
    ''' </summary>
    Private _SizeDataList As New ArrayList
    ''' <summary>
    ''' Created after Load only when IsDataChanged is False, then marked clean. cmdOK_Click asks it
    ''' for IsDirty under the same condition.
    ''' </summary>
    Private _ControlTracker As FormControlTracker

    ''' <summary>
    ''' Form-level hardware objects filled only by newCode with fixed sizes. The other methods
    ''' create their own local instances of these classes.
    ''' </summary>
    Dim Spelter As New clsSpelter
    Dim RopeClips As New clsRopeClips
    Dim Thimble As New clsThimble
    Dim Turnbuckle As New clsTurnbuckle
    Dim TakeUp As New clsTakeUp
    Dim Shackle As New clsShackle

    Private Sub ConfigureComboBox(ByRef J As Short)
        'This is called because the continence of the number of items in the combo has changed.
        On Error Resume Next
    End Sub

    Public Property Units_Form As String
        Get
            Return _Units_Form
        End Get
        Set(value As String)
            _Units_Form = value
        End Set
    End Property

    Public Property Guys As clsGuySys
        Get
            Return _Guys
        End Get
        Set(value As clsGuySys)
            _Guys = value
        End Set
    End Property

    Public Property Elev_Max As Double
        Get
            Return _Elev_Max
        End Get
        Set(value As Double)
            _Elev_Max = value
        End Set
    End Property

    Public Property Elev_Min As Double
        Get
            Return _Elev_Min
        End Get
        Set(value As Double)
            _Elev_Min = value
        End Set
    End Property

    Public Property Elev_Adj As Double
        Get
            Return _Elev_Adj
        End Get
        Set(value As Double)
            _Elev_Adj = value
        End Set
    End Property

    Public Property MaxGuyLoad As Double
        Get
            Return _MaxGuyLoad
        End Get
        Set(value As Double)
            _MaxGuyLoad = value
        End Set
    End Property

    Public Property ASD As Boolean
        Get
            Return _ASD
        End Get
        Set(value As Boolean)
            _ASD = value
        End Set
    End Property

    Public Property GWIndex As Integer
        Get
            Return _GWIndex
        End Get
        Set(value As Integer)
            _GWIndex = value
        End Set
    End Property

    Public Property SizeDataList As ArrayList
        Get
            Return _SizeDataList
        End Get
        Set(value As ArrayList)
            _SizeDataList = value
        End Set
    End Property

    Public Property FormGuys As clsGuySys
        Get
            Return _FormGuys
        End Get
        Set(value As clsGuySys)
            _FormGuys = value
        End Set
    End Property

    ''' <summary>
    ''' Loads table data into the form-level hardware objects for fixed diameters, capacities and
    ''' models. The thimble is looked up twice, first with model "G-414" and then with its Model
    ''' property set to "G-411". Any exception goes back to the caller.
    ''' </summary>
    Public Sub newCode()

        Try
            RopeClips.Dia = 0.125
            RopeClips.GetRopeClipsData(RopeClips.Dia)

            Spelter.GetSpelterData(0.25, "Rope")

            TakeUp.GetTakeUpData(1.875, "Strand")

            Shackle.GetShackleData(13000, "G-2130/S-2130")
            Shackle.GetShackleData(6500, "G-215/S-215")


            'Define the Thimble Object
            Thimble.Dia = 3 / 16
            Thimble.GetThimbleData(Thimble.Dia, "G-414")
            Thimble.Model = "G-411"
            Thimble.GetThimbleData(Thimble.Dia, Thimble.Model)

            Turnbuckle.Dia = 1
            Turnbuckle.GetTurnbuckleData(Turnbuckle.Dia)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Picks a jaw-eye turnbuckle index for guy set Num by comparing a capacity against the guy
    ''' load over K = 1 to 14. JawEyeIndex is written only in the branch where KCap has reached the
    ''' load and Area is below AreaReq, so in every other outcome the caller's value is left as it
    ''' came in. Area, AreaReq, KCap and Size keep their zero defaults in this method.
    ''' </summary>
    Public Sub SizeJawEye(ByRef Num As Short, ByRef JawEye As String, ByRef JawEyeIndex As Short)
        Try
            'Sets the Jaw-Eye turnbuckle size.  Uses guy set #, turnbuckle index, jaw-eye turnbuckle size, and max guy load for parameters

            'Variables
            Dim Area As Single
            Dim AreaReq As Single
            Dim Compression As Boolean
            Dim GuyLoad As Single
            Dim K As Short
            Dim KCap As Single
            Dim Size As Single

            'If statements for code
            With Guys.GuySets(Num)
                With .Hardware

                    'Initialize variables
                    If MaxGuyLoad > 0 Then 'Picks based on the design
                        GuyLoad = MaxGuyLoad
                    ElseIf MaxGuyLoad = StrVal(0) Then 'Just picks no guy load
                        If ASD Then
                            GuyLoad = Guys.GuySets(Num).BS / 3
                        Else
                            GuyLoad = Guys.GuySets(Num).BS / 2
                        End If
                    End If
                    'Determine turnbuckle size pairings
                    For K = 1 To 14 'Was 25, now because I cut down on the input values it is less

                        'Finds the next smallest jaw-eye size
                        If KCap < GuyLoad Then 'Throws true if less than guy load first pass
                            Compression = True

                            If .EndTerm = "Spelter" Then
                                If Guys.GuySets(Num).Type_Guy = "IWRC" Or Guys.GuySets(Num).Type_Guy = "EXIWRC" Or Guys.GuySets(Num).Type_Guy = "FIBER" Then
                                    For Talk = 1 To 34
                                    Next
                                ElseIf Guys.GuySets(Num).Type_Guy = "STRAND" Then
                                    For Talk = 1 To 38
                                    Next
                                End If
                            Else
                                Compression = False
                            End If

                        Else
                            ' Reached only when KCap is at least GuyLoad, which with KCap at zero
                            ' needs a GuyLoad of zero or less. Then 0 >= 0 keeps Compression False
                            ' and the loop continues.
                            If Area >= AreaReq Then
                                Compression = False
                            Else
                                Dim I = ""
                                JawEyeIndex = K
                                Exit For
                            End If
                        End If

                        'Checks the compression and exits the loop
                        If Compression = True Then Exit For
                    Next
                End With
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Same load selection as SizeJawEye, but it warns with a message box when falling back, and
    ''' its Spelter branch also accepts USER_ROPE and USER_STRAND. With a positive load, a
    ''' non-Spelter end termination records JawJawIndex = K and stops, so the result is 1; a Spelter
    ''' end termination exits with the index unchanged. When the loop ends with Compression False,
    ''' JawJawIndex becomes 99, which cmdCompSize_Click treats as a switch to Take Up.
    ''' </summary>
    Public Sub SizeJawJaw(ByRef Num As Short, ByRef JawJaw As String, ByRef JawJawIndex As Short)
        Try
            'Sets the Jaw-Jaw turnbuckle size.  Uses guy set #, column to get the type of rope or strand, turnbuckle index, jaw-jaw turnbuckle size,
            'jaw-jaw capacity, and max guy load for parameters
            Dim Area As Single
            Dim AreaReq As Single
            Dim Compression As Boolean
            Dim GuyLoad As Single
            Dim K As Short
            Dim KCap As Single
            Dim Size As Single

            'If statements for code
            With Guys.GuySets(Num)
                With .Hardware

                    'Initialize variables
                    If MaxGuyLoad > 0 Then 'Picks based on the design

                        GuyLoad = MaxGuyLoad

                    ElseIf MaxGuyLoad = StrVal(0) Then 'Just picks no guy load
                        ' Shown every time sizing runs without a design load, before the divisor
                        ' is chosen.
                        MsgBox("No cable loads have been calculated, and so for turnbuckle sizing we will assume 1/3 of the cable breaking strength.")
                        If ASD Then
                            GuyLoad = Guys.GuySets(Num).BS / 3
                        Else
                            GuyLoad = Guys.GuySets(Num).BS / 2
                        End If

                    End If

                    'Determine turnbuckle size pairings
                    For K = 1 To 14 'Was 25, now because I cut down on the input values it is less

                        'Finds the next smallest jaw-eye size
                        If KCap < GuyLoad Then
                            Compression = True

                            If .EndTerm = "Spelter" Then
                                If Guys.GuySets(Num).Type_Guy = "IWRC" Or Guys.GuySets(Num).Type_Guy = "EXIWRC" Or Guys.GuySets(Num).Type_Guy = "FIBER" Or Guys.GuySets(Num).Type_Guy = "USER_ROPE" Then
                                    For Talk = 1 To 34
                                    Next
                                ElseIf Guys.GuySets(Num).Type_Guy = "STRAND" Or Guys.GuySets(Num).Type_Guy = "USER_STRAND" Then
                                    For Talk = 1 To 38
                                    Next
                                End If
                            Else
                                Compression = True
                                Dim i = ""
                                JawJawIndex = K
                                Exit For
                            End If
                        Else
                            If Area >= AreaReq Then
                                Compression = False
                            Else
                                JawJawIndex = K
                                Compression = True
                                Exit For
                            End If
                        End If

                        'Checks the compression and exits the loop
                        If Compression = True Then Exit For
                    Next

                    ' Example: with GuyLoad 0, for instance BS 0 on the fallback path, every pass
                    ' lands in the Area test. There 0 >= 0 keeps Compression False, so all 14
                    ' passes run and the index ends at 99.
                    If Compression = False Then JawJawIndex = 99
                End With
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub FindRowNumClip(ByRef J As Short)

        Try

            With Guys.GuySets(J)
            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Public Sub FindRowNumThimble(ByRef J As Short)

        Try

            With Guys.GuySets(J)
                Dim M As Integer = 0
            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    Public Sub FindRowNumShackle(ByRef J As Short)

        Try

            With Guys.GuySets(J)
            End With

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Public Sub FindRowNumTurnbuckle(ByRef J As Short)


        Try

            With Guys.GuySets(J)
                With .Hardware
                    If .Adj = "Turnbuckle" Then

                    End If
                End With
            End With


        Catch ex As Exception
            Throw ex
        End Try


    End Sub

    Public Sub FindRowNumTakeUp(ByRef J As Short)


        Try

            With Guys.GuySets(J)
                Dim GHard As clsGuyHardware = .Hardware
                If .Type_Guy = "STRAND" Or .Type_Guy = "USER_STRAND" Then
                    If GHard.AdjSize = "96" Then

                    ElseIf GHard.AdjSize = "72" Then

                    ElseIf GHard.AdjSize = "48" Then

                    ElseIf GHard.AdjSize = "36" Then

                    ElseIf GHard.AdjSize = "24" Then

                    End If

                End If

                If .Type_Guy = "FIBER" Or .Type_Guy = "IWRC" Or .Type_Guy = "EXIWRC" Then
                    If GHard.AdjSize = "96" Then

                    ElseIf GHard.AdjSize = "72" Then

                    ElseIf GHard.AdjSize = "48" Then

                    ElseIf GHard.AdjSize = "36" Then

                    ElseIf GHard.AdjSize = "24" Then

                    End If
                End If
            End With

        Catch ex As Exception
            Throw ex
        End Try


    End Sub

    ''' <summary>
    ''' Handling the event keeps the grid from showing its default error dialog, for example when a
    ''' loaded size string is not among a combo cell's items.
    ''' </summary>
    Private Sub dgvDeadManConn_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvDeadManConn.DataError
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' The parameter _Guys shadows the field of the same name, so the final assignment replaces the
    ''' caller's ByRef reference, not the field. Guys and FormGuys get separate clones, and
    ''' ShowDialog blocks until the form closes. The caller then receives a clone of FormGuys, which
    ''' holds the edits only if cmdOK_Click ran and otherwise equals the copy taken here.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Guys As clsGuySys, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String,
            Optional _MaxGuyLoad As Double = 0, Optional _ASD As Boolean = False)
        Units_Form = _Units
        Guys = _Guys.Clone
        FormGuys = _Guys.Clone
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        MaxGuyLoad = _MaxGuyLoad
        ASD = _ASD

        Me.ShowDialog()

        _Guys = FormGuys.Clone

    End Sub

    ''' <summary>
    ''' For "Take Up", compared trimmed and lower-cased so " take up " also matches, it lists the
    ''' distinct Take_Up values of the take-up table, using DefaultView.ToTable with the distinct
    ''' flag set to True. Any other nonempty text gives one Dia + "X" + Take_Up entry per turnbuckle
    ''' row; a row whose Dia reads 1.5 and Take_Up reads 18 gives "1.5X18". Nothing or empty input
    ''' returns SizeDataList exactly as the previous call left it.
    ''' </summary>
    Private Function GetAdjSizeDataSource(adj As String) As ArrayList
        Try
            Dim Dt As New DataTable
            If adj IsNot Nothing AndAlso Not String.IsNullOrEmpty(adj) Then
                If adj.Trim.ToLower.Equals("Take Up".Trim.ToLower) Then
                    Dim clsTakeUp As New clsTakeUp
                    clsTakeUp.ReadDataFromTakeUpXML()
                    Dt = clsTakeUp.DtTakeUp.Copy
                    Dt = Dt.DefaultView.ToTable(True, "Take_Up")

                    If SizeDataList.Count > 0 Then SizeDataList.Clear()
                    For Each Dr As DataRow In Dt.Rows
                        SizeDataList.Add(Dr("Take_Up").ToString)
                    Next

                Else
                    Dim clsTurnbuckle As New clsTurnbuckle
                    clsTurnbuckle.ReadDataFromTurnbuckleXML()
                    Dt = clsTurnbuckle.DtTurnbuckle

                    If SizeDataList.Count > 0 Then SizeDataList.Clear()
                    For Each Dr As DataRow In Dt.Rows
                        SizeDataList.Add(Dr("Dia").ToString + "X" + Dr("Take_Up").ToString)
                    Next
                End If
            End If
            Return SizeDataList
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Private Function GetShackleSizeDataSource() As ArrayList
        Try
            Dim Dt As New DataTable
            Dim clsShackle As New clsShackle
            clsShackle.ReadDataFromShackleXML()
            Dt = clsShackle.dtShackle.Copy

            If SizeDataList.Count > 0 Then SizeDataList.Clear()
            For Each Dr As DataRow In Dt.Rows
                SizeDataList.Add(Dr("Model").ToString + " " + (Convert.ToDouble(Dr("Capacity").ToString) / 2000).ToString)
            Next
            SizeDataList.Add("N/A")
            Return SizeDataList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns True unless AdjSizeNotFound is set when the loop reaches a guy set with a nonempty
    ''' AdjSize. A size of "0" is first replaced by "2.75x24" and the flag is cleared, so that set
    ''' passes. The message reports the loop index I, which is 0 for the first guy set. On Error
    ''' Resume Next skips any failing statement and lets the loop carry on.
    ''' </summary>
    Public Function fnValidate() As Boolean
        On Error Resume Next
        fnValidate = True 'Form is valid until shown otherwise
        For I As Integer = 0 To Guys.NumGuys - 1
            Dim GSet As clsGuySet = Guys.GuySets(I)
            With GSet.Hardware
                'Validate Adjustment Setup
                If .AdjSize <> "" Then
                    If .AdjSize.Equals("0") Then
                        AdjSizeNotFound = False
                        Guys.GuySets(I).Hardware.AdjSize = "2.75x24"
                    End If
                    If AdjSizeNotFound Then
                        MsgBox("The Adjustment Size is corrupt for Guy Set Number " & I & ".  Please reselect the Adjustment Size.", MsgBoxStyle.Critical, "Error")
                        fnValidate = False
                        Exit For
                    End If
                    If CompTBSize Then
                    End If
                End If
            End With
        Next 'I
    End Function

    ''' <summary>
    ''' Opens the settings grid on Guys.Settings with the form's elevation values and units. Any
    ''' error is shown through the shared message form instead of propagating.
    ''' </summary>
    Private Sub btnSettings_Click(sender As Object, e As EventArgs) Handles btnSettings.Click
        Try

            Dim newfrm As New frmSettingGrid
            newfrm.LaunchForm(Guys.Settings, Elev_Max, Elev_Min, Elev_Adj, Units_Form)

        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Rows are first added for every guy set in both grids. A first pass then fills the combo
    ''' lists and shackle values, and a second pass sets values and read-only flags by wire type and
    ''' diameter. IsLoading stays True throughout so the value-changed handler ignores these writes.
    ''' It is cleared only after both passes, so an exception caught below leaves it True.
    ''' </summary>
    Private Sub GuyWireHard_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            IsLoading = True
            If Guys IsNot Nothing Then

                Dim NumGuySets = Guys.NumGuys
                For I As Integer = 1 To NumGuySets
                    ' Placeholder strings, seven per stack row and five per deadman row, which the
                    ' passes below replace cell by cell.
                    dgvStackConn.Rows.Add("", "", "", "", "", "", "")
                    dgvDeadManConn.Rows.Add("", "", "", "", "")
                Next
                dgvDeadManConn.ClearSelection()

                'Loop through guy wires
                For I As Integer = 0 To Guys.NumGuys - 1
                    'Define variables
                    Dim GSet As clsGuySet = Guys.GuySets(I)
                    'Define hardware
                    Dim GHard As clsGuyHardware = GSet.Hardware
                    'Stack Connection Tab

                    Dim rowexits As Boolean = False
                    Dim cbGuyShackle As DataGridViewComboBoxCell = dgvStackConn.Rows(I).Cells("ShackleSize")

                    ' ShackleList is the shared SizeDataList. Its items must be copied into the
                    ' cell and checked here, before GetAdjSizeDataSource clears and refills the
                    ' same list further down this loop body.
                    Dim ShackleList As ArrayList = GetShackleSizeDataSource()
                    'default shackle if none found.
                    If GHard.ShackleSize Is Nothing Then
                        If GHard.ShackleSize Is Nothing Then
                            If GHard.GuyTerm.Trim.ToLower.Equals("Spelter".Trim.ToLower) Then
                                GHard.ShackleSize = "N/A"
                            Else
                                GHard.ShackleSize = "G-213/S-213 25"
                            End If
                        End If
                    End If
                    For s As Integer = 0 To ShackleList.Count - 1
                        cbGuyShackle.Items.Add(ShackleList(s))
                    Next
                    ' Equals compares the text exactly, so a stored size that differs from every
                    ' list entry, even only in spacing, is replaced by the termination default
                    ' below.
                    For index As Integer = 0 To ShackleList.Count - 1
                        If ShackleList(index).Equals(GHard.ShackleSize) Then
                            rowexits = True
                            Exit For
                        End If
                    Next
                    If rowexits Then
                        dgvStackConn.Rows(I).Cells("ShackleSize").Value = GHard.ShackleSize
                    Else
                        If GHard.GuyTerm.Trim.ToLower.Equals("Spelter".Trim.ToLower) Then
                            GHard.ShackleSize = "N/A"
                        Else
                            GHard.ShackleSize = "G-213/S-213 25"
                        End If
                        dgvStackConn.Rows(I).Cells("ShackleSize").Value = GHard.ShackleSize
                    End If

                    'Deadman Connection Tab
                    Dim r1 As DataGridViewComboBoxCell
                    ' The cell at column index 3 receives the adjustment list. For a String, <>
                    ' Nothing is False for both Nothing and "", so only a nonempty stored size
                    ' gets a list and a value.
                    r1 = dgvDeadManConn.Rows(I).Cells(3)
                    If GHard.AdjSize <> Nothing Then
                        Dim DList = GetAdjSizeDataSource(GHard.Adj)
                        For i3 = 0 To DList.Count - 1
                            r1.Items.Add(DList(i3))
                        Next
                        r1.Value = GHard.AdjSize
                    End If
                    r1 = Nothing

                Next
                dgvDeadManConn.ClearSelection()

                ' Reset so that the stored adjustment type and size are copied into each row later
                ' in this pass.
                CompTBSize = False
                For I As Integer = 0 To Guys.NumGuys - 1
                    Dim GSet As clsGuySet = Guys.GuySets(I)
                    Dim GHard As clsGuyHardware = Guys.GuySets(I).Hardware

                    ' The label follows the rows in order, so the last row that matches either
                    ' test decides. A Spelter row on a non-strand wire, or a non-Spelter
                    ' USER_STRAND row, matches neither test and leaves the label as it was.
                    If GHard.GuyTerm = "Spelter" And (GSet.Type_Guy = "STRAND" Or GSet.Type_Guy = "USER_STRAND") Then
                        lblSpelterNote.Visible = True 'Spelter Note
                    ElseIf GHard.GuyTerm <> "Spelter" And GSet.Type_Guy <> "USER_STRAND" Then
                        lblSpelterNote.Visible = False
                    End If

                    'Set the stack connection tab
                    With dgvStackConn.Rows(I)
                        .Cells("dgvGuyElv").ReadOnly = True
                        .Cells("dgvGuySetNo").ReadOnly = True
                        .Cells("dgvGuyWireDia").ReadOnly = True
                        .Cells("dgvGuyWireType").ReadOnly = True
                        ' The elevation shown is the set's Elev plus Elev_Adj, formatted for
                        ' Units_Form by Unit_Elev.SendStrToForm.
                        .Cells("dgvGuyElv").Value = Unit_Elev.SendStrToForm(GSet.Elev + Elev_Adj, Units_Form, False, False)
                        .Cells("dgvGuySetNo").Value = CStr(I + 1)
                        .Cells("dgvGuyWireDia").Value = CStr(GSet.Dia)
                        .Cells("dgvGuyWireType").Value = GSet.Type_Guy
                        ' Len returns 0 for Nothing or "", which VB reads as False. Rows without a
                        ' guy termination therefore keep their earlier shackle value and editable
                        ' state.
                        If Len(GHard.GuyTerm) Then
                            .Cells("dgvGuyTermination").Value = GHard.GuyTerm
                            .Cells("ShackleSize").Value = GHard.ShackleSize
                            ' Spelter rows lock the shackle size, matching the "N/A" default given
                            ' to them in the first pass.
                            If GHard.GuyTerm.Trim.ToLower.Equals("Spelter".Trim.ToLower) Then
                                .Cells("ShackleSize").ReadOnly = True
                            Else
                                .Cells("ShackleSize").ReadOnly = False
                            End If
                        End If
                    End With

                    'Set Dddm Conn Tab
                    With dgvDeadManConn.Rows(I)
                        'Guy wire termination
                        'Populate table 
                        Dim dtType As New DataTable
                        Dim LTypes As New ArrayList
                        ' Strand wires with a diameter outside 0.5 to 3 lock the termination and
                        ' every adjustment cell. Inside that range, the Take Up and Turnbuckle
                        ' cases fill the size list and set fixed companion values.
                        If GSet.Type_Guy = "STRAND" Or GSet.Type_Guy = "USER_STRAND" Then 'Future wire table types here
                            If GSet.Dia < 0.5 Or GSet.Dia > 3 Then
                                dgvStackConn.Rows(I).Cells("dgvGuyTermination").ReadOnly = True
                                .Cells("dgvDAdjst").ReadOnly = True
                                .Cells("dgvDEndTerm").ReadOnly = True 'Set ComboBox
                                .Cells("dgvDAdjType").ReadOnly = True 'Set ComboBox 
                            ElseIf GSet.Dia >= 0.5 And GSet.Dia <= 3 Then
                                ' Take Up on a strand forces end termination "Not Applicable" and
                                ' type "Open Strand", both locked. The size default is applied to
                                ' GHard after the cell is set: a size of length 0 or 4, such as
                                ' "2.75", becomes "96". The cell picks that value up in the
                                ' stored-values block at the end of the row.
                                If GHard.Adj = "Take Up" Then
                                    .Cells("dgvDEndTerm").Value = "Not Applicable"
                                    .Cells("dgvDEndTerm").ReadOnly = True 'Set ComboBox
                                    .Cells("dgvDAdjType").Value = "Open Strand"
                                    .Cells("dgvDAdjType").ReadOnly = True 'Set ComboBox
                                    Dim r1 As DataGridViewComboBoxCell
                                    r1 = .Cells("dgvDAdjSize") : r1.Items.Clear()
                                    Dim DList = GetAdjSizeDataSource(GHard.Adj)
                                    For i3 = 0 To DList.Count - 1
                                        r1.Items.Add(DList(i3))
                                    Next
                                    .Cells("dgvDAdjSize").Value = GHard.AdjSize
                                    If Len(GHard.AdjSize) = 0 Or Len(GHard.AdjSize) = 4 Then
                                        GHard.AdjSize = "96"
                                    End If
                                    .Cells("dgvDAdjSize").ReadOnly = False
                                ElseIf GHard.Adj = "Turnbuckle" Then
                                    Dim SizeCell11 As DataGridViewComboBoxCell = .Cells("dgvDAdjSize") : SizeCell11.Items.Clear()
                                    Dim DList = GetAdjSizeDataSource(GHard.Adj)
                                    For i3 = 0 To DList.Count - 1
                                        SizeCell11.Items.Add(DList(i3))
                                    Next
                                    .Cells("dgvDAdjSize").Value = GHard.AdjSize
                                    ' Writes the same size into the grid's current row as well. A
                                    ' current row must exist at this point, or the exception goes
                                    ' to the Catch below.
                                    dgvDeadManConn.CurrentRow.Cells("dgvDAdjSize").Value = GHard.AdjSize
                                    .Cells("dgvDEndTerm").Value = "Spelter"
                                    .Cells("dgvDEndTerm").ReadOnly = True
                                    .Cells("dgvDAdjSize").ReadOnly = False
                                    .Cells("dgvDAdjType").ReadOnly = False
                                End If
                            End If

                        ElseIf GSet.Type_Guy = "FIBER" Or GSet.Type_Guy = "IWRC" Then
                            If GSet.Dia < 3 / 16 Or GSet.Dia > 3 Then
                                .Cells("dgvDAdjst").ReadOnly = True
                                .Cells("dgvDEndTerm").ReadOnly = True 'Set ComboBox
                                .Cells("dgvDAdjType").ReadOnly = True 'Set ComboBox
                            ElseIf GSet.Dia >= 3 / 16 And GSet.Dia <= 0.5 Then
                                If GHard.Adj = "Take Up" Then
                                    ' Clearing all four hardware fields drops a Take Up setup this
                                    ' band cannot use. With Adj now empty, GetAdjSizeDataSource
                                    ' returns the shared list as the previous call left it.
                                    GHard.Adj = ""
                                    GHard.EndTerm = ""
                                    GHard.AdjSize = ""
                                    GHard.AdjType = ""
                                End If

                                .Cells("dgvDAdjst").Value = "Turnbuckle"
                                .Cells("dgvDAdjst").ReadOnly = True
                                .Cells("dgvDAdjSize").ReadOnly = False

                                Dim r1 As DataGridViewComboBoxCell = .Cells("dgvDAdjSize") : r1.Items.Clear()

                                Dim DList = GetAdjSizeDataSource(GHard.Adj)
                                For i3 = 0 To DList.Count - 1
                                    r1.Items.Add(DList(i3))
                                Next
                                .Cells("dgvDAdjSize").Value = GHard.AdjSize
                                .Cells("dgvDAdjType").ReadOnly = False
                                ' A Rope Clips end termination locks the adjustment type;
                                ' cbEndTerm_SelectedIndexChanged pairs that choice with Jaw-Jaw.
                                If GHard.EndTerm = "Rope Clips" Then
                                    .Cells("dgvDAdjType").ReadOnly = True
                                Else
                                    .Cells("dgvDAdjType").ReadOnly = False
                                End If

                            ElseIf GSet.Dia >= 5 / 8 And GSet.Dia <= 2.25 Then
                                If GHard.Adj = "Take Up" Then
                                    .Cells("dgvDEndTerm").ReadOnly = True
                                    .Cells("dgvDAdjType").ReadOnly = True
                                ElseIf GHard.EndTerm = "Rope Clips" Then
                                    .Cells("dgvDAdjType").ReadOnly = True
                                Else
                                    .Cells("dgvDAdjType").ReadOnly = False
                                End If


                            ElseIf GSet.Dia >= 2.375 And GSet.Dia <= 3 Then
                                .Cells("dgvDEndTerm").ReadOnly = True
                                .Cells("dgvDAdjSize").ReadOnly = False
                                If GHard.Adj = "Take Up" Then
                                    .Cells("dgvDAdjType").ReadOnly = True
                                Else
                                    .Cells("dgvDAdjType").ReadOnly = False
                                End If


                            End If

                        ElseIf GSet.Type_Guy = "EXIWRC" Or GSet.Type_Guy = "USER_ROPE" Then
                            ' EXIWRC and USER_ROPE follow the FIBER and IWRC pattern, with the
                            ' lower limit at 0.25 instead of 3/16.
                            If GSet.Dia < 0.25 Or GSet.Dia > 3 Then
                                .Cells("dgvDAdjst").ReadOnly = True
                                .Cells("dgvDEndTerm").ReadOnly = True 'Set ComboBox
                                .Cells("dgvDAdjType").ReadOnly = True 'Set ComboBox
                            ElseIf GSet.Dia >= 0.25 And GSet.Dia <= 0.5 Then
                                If GHard.Adj = "Take Up" Then
                                    GHard.Adj = ""
                                    GHard.EndTerm = ""
                                    GHard.AdjSize = ""
                                    GHard.AdjType = ""
                                End If

                                .Cells("dgvDAdjst").Value = "Turnbuckle"
                                .Cells("dgvDAdjst").ReadOnly = True
                                .Cells("dgvDAdjSize").ReadOnly = False
                                Dim r1 As DataGridViewComboBoxCell = .Cells("dgvDAdjSize") : r1.Items.Clear()
                                Dim DList = GetAdjSizeDataSource(GHard.Adj)
                                For i3 = 0 To DList.Count - 1
                                    r1.Items.Add(DList(i3))
                                Next
                                .Cells("dgvDAdjSize").Value = GHard.AdjSize
                                .Cells("dgvDAdjType").ReadOnly = False
                                If GHard.EndTerm = "Rope Clips" Then
                                    .Cells("dgvDAdjType").ReadOnly = True
                                Else
                                    .Cells("dgvDAdjType").ReadOnly = False
                                End If

                            ElseIf GSet.Dia >= 5 / 8 And GSet.Dia <= 2.25 Then
                                If GHard.Adj = "Take Up" Then
                                    .Cells("dgvDEndTerm").ReadOnly = True
                                    .Cells("dgvDAdjType").ReadOnly = True
                                ElseIf GHard.EndTerm = "Rope Clips" Then
                                    .Cells("dgvDAdjType").ReadOnly = True
                                Else
                                    .Cells("dgvDAdjType").ReadOnly = False
                                End If


                            ElseIf GSet.Dia >= 2.375 And GSet.Dia <= 3 Then
                                .Cells("dgvDEndTerm").ReadOnly = True
                                .Cells("dgvDAdjSize").ReadOnly = False
                                If GHard.Adj = "Take Up" Then
                                    .Cells("dgvDAdjType").ReadOnly = True
                                Else
                                    .Cells("dgvDAdjType").ReadOnly = False
                                End If
                            End If

                        End If


                        ' Every row overwrites the label, so the last guy set's diameter decides;
                        ' for example, a last set of 2.5 shows the note and one of 2.0 hides it.
                        If GSet.Dia > 2.25 Then
                            lblThimble.Visible = True 'Thimble Note
                        Else
                            lblThimble.Visible = False 'Thimble Note
                        End If

                        'Config the adjustment size if it already exists
                        If GHard.Adj <> "" Then 'Based on wire type
                            .Cells("dgvDAdjst").Value = GHard.Adj
                        End If
                        If GHard.EndTerm <> "" Then
                            .Cells("dgvDEndTerm").Value = GHard.EndTerm
                        End If
                        If GHard.AdjType <> "" And Not CompTBSize Then
                            .Cells("dgvDAdjType").Value = GHard.AdjType
                        End If

                        ConfigureComboBox(I)

                        'Make Changes if adjustment already exists
                        If GHard.Adj <> "" Then
                            .Cells("dgvDAdjst").Value = GHard.Adj
                        End If
                        If GHard.EndTerm <> "" Then
                            .Cells("dgvDEndTerm").Value = GHard.EndTerm 'Setting combobox
                        End If
                        ' The size is copied only when AdjSizeNotFound is False. At load, that
                        ' flag holds whatever the last cbAdj_SelectedIndexChanged call left in it.
                        If GHard.AdjSize <> "" Then
                            If AdjSizeNotFound Then

                            Else
                                If CompTBSize Then

                                Else
                                    .Cells("dgvDAdjSize").Value = GHard.AdjSize
                                End If
                            End If
                        End If
                        If GHard.AdjType <> "" And Not CompTBSize Then
                            .Cells("dgvDAdjType").Value = GHard.AdjType
                        End If
                    End With
                Next
            End If
            IsLoading = False

            ' The tracker records the state after loading, so only later user edits count as
            ' dirty. When IsDataChanged is already True, no tracker is created, and cmdOK_Click
            ' skips the dirty check under the same condition.
            If IsDataChanged = False Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub dgvDeadManConn_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDeadManConn.CellClick

        Try
            ' Column index 4 is the helper button. GWIndex is stored one-based, and the helper
            ' receives the zero-based guy set index. Results are copied only when the helper
            ' returns a HardInst whose EndTerm is set and is not "None"; otherwise the row stays
            ' unchanged.
            If e.ColumnIndex = 4 Then
                GWIndex = dgvDeadManConn.CurrentRow.Index + 1 'To get index of the clicked button for current row
                Dim newfrm As New frmDdmConnHelp()
                newfrm.LaunchForm(Guys, Units_Form, GWIndex - 1)
                If Not newfrm.HardInst Is Nothing Then
                    If Not newfrm.HardInst.EndTerm Is Nothing Then
                        If Not newfrm.HardInst.EndTerm.Equals("None") Then
                            dgvDeadManConn.Rows(e.RowIndex).Cells("dgvDAdjst").Value = newfrm.HardInst.Adj
                            dgvDeadManConn.Rows(e.RowIndex).Cells("dgvDEndTerm").Value = newfrm.HardInst.EndTerm
                            dgvDeadManConn.Rows(e.RowIndex).Cells("dgvDAdjType").Value = newfrm.HardInst.AdjType
                            ' The row's combo cell is refilled from the child form's list before
                            ' the size is set, so the size value is among the cell's items.
                            Dim r1 As DataGridViewComboBoxCell = dgvDeadManConn.CurrentRow.Cells("dgvDAdjSize") : r1.Items.Clear()

                            Dim DList = newfrm.CommonItemList

                            For i3 = 0 To DList.Count - 1
                                r1.Items.Add(DList(i3))
                            Next
                            dgvDeadManConn.Rows(e.RowIndex).Cells("dgvDAdjSize").Value = newfrm.HardInst.AdjSize
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub DataGridView1_EditingControlShowing(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
    End Sub

    Private Sub dgvStackConn_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvStackConn.CellClick
        Try

            ' Column index 6 opens the stack connection helper. IsLoading is raised while it runs,
            ' so writing the termination and shackle size does not trigger the N/A check in
            ' dgvStackConn_CellValueChanged. Afterwards, Spelter forces a locked "N/A", and any
            ' other termination resets the shackle to the default, replacing whatever size the row
            ' had.
            If e.ColumnIndex = 6 Then
                IsLoading = True
                GWIndex = dgvStackConn.CurrentRow.Index + 1 'To get index of the clicked button for current row

                Dim newfrm As New frmStkConnHelp()
                newfrm.LaunchForm(Guys, Elev_Max, Elev_Min, Elev_Adj, Units_Form, Me)
                If Not newfrm.HardInst.GuyTerm Is Nothing Then
                    If Not newfrm.HardInst.GuyTerm.Equals("None") Then
                        dgvStackConn.Rows(e.RowIndex).Cells("dgvGuyTermination").Value = newfrm.HardInst.GuyTerm
                        If newfrm.HardInst.GuyTerm.Trim.ToLower.Equals("Spelter".Trim.ToLower) Then 'if Guy termination is spelter selected
                            dgvStackConn.Rows(e.RowIndex).Cells("ShackleSize").ReadOnly = True
                            dgvStackConn.Rows(e.RowIndex).Cells("ShackleSize").Value = "N/A"
                        Else
                            dgvStackConn.Rows(e.RowIndex).Cells("ShackleSize").ReadOnly = False
                            dgvStackConn.Rows(e.RowIndex).Cells("ShackleSize").Value = "G-213/S-213 25"
                        End If
                    End If
                End If
                IsLoading = False
            End If


        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub dgvVerticalStiff_EditingControlShowing(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs)
    End Sub

    ''' <summary>
    ''' Reacts to an adjustment choice in the current deadman row. It sets the dependent cells and
    ''' binds the whole dgvDAdjSize column to a fresh take-up or turnbuckle list, then checks the
    ''' stored size against the expected list to set AdjSizeNotFound. J is one-based, so the guy set
    ''' is Guys.GuySets(J - 1). GuyFormPassingSet and GuyFormPassHard are the same objects as GSet
    ''' and GHard, so changes made through them go straight into Guys.
    ''' </summary>
    Private Sub cbAdj_SelectedIndexChanged(obj As DataGridViewCell)
        cbAdj = obj
        Dim J As Short
        Dim GSet As clsGuySet
        Dim GHard As clsGuyHardware
        Dim GuyFormPassingSet As clsGuySet
        Dim GuyFormPassHard As clsGuyHardware

        Try
            J = dgvDeadManConn.CurrentRow.Index + 1

            AdjSizeNotFound = False 'Changes flag saying if turnbuckle size is there

            GSet = Guys.GuySets(J - 1)
            GHard = GSet.Hardware
            GuyFormPassingSet = GSet
            GuyFormPassHard = GHard
            Dim dt As New DataTable
            Dim datalist As New ArrayList

            If GuyFormPassingSet.Type_Guy = "STRAND" Or GuyFormPassingSet.Type_Guy = "USER_STRAND" Then
                ' A strand whose diameter is outside 0.5 to 3 gets no cell changes here, only the
                ' dgvDComSize rule and the size check further down.
                If GuyFormPassingSet.Dia >= 0.5 And GuyFormPassingSet.Dia <= 3 Then
                    If cbAdj.Value = "Take Up" Then

                        dgvDeadManConn.CurrentRow.Cells("dgvDEndTerm").Value = "Not Applicable"
                        dgvDeadManConn.CurrentRow.Cells("dgvDEndTerm").ReadOnly = True 'Set ComboBox
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").Value = "Open Strand"
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").ReadOnly = True 'Set ComboBox

                        Dim clsTakeUp As New clsTakeUp
                        clsTakeUp.ReadDataFromTakeUpXML()
                        dt = clsTakeUp.DtTakeUp.Copy
                        dt = dt.DefaultView.ToTable(True, "Take_Up")
                        For Each dr As DataRow In dt.Rows
                            datalist.Add(dr("Take_Up").ToString)
                        Next
                        ' The list is bound to the column, not the cell, so every row of
                        ' dgvDAdjSize shares the same choices after this.
                        Dim cmb As DataGridViewComboBoxColumn = CType(dgvDeadManConn.Columns("dgvDAdjSize"), DataGridViewComboBoxColumn)
                        cmb.DataSource = Nothing
                        cmb.DataSource = datalist
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").ReadOnly = False
                        dgvDeadManConn.CurrentRow.Cells("dgvDComSize").ReadOnly = False
                    ElseIf cbAdj.Value = "Turnbuckle" Then

                        dgvDeadManConn.CurrentRow.Cells("dgvDEndTerm").Value = "Spelter"
                        dgvDeadManConn.CurrentRow.Cells("dgvDEndTerm").ReadOnly = True 'Set ComboBox


                        Dim clsTurnbuckle As New clsTurnbuckle
                        clsTurnbuckle.ReadDataFromTurnbuckleXML()
                        dt = clsTurnbuckle.DtTurnbuckle
                        For Each dr As DataRow In dt.Rows
                            datalist.Add(dr("Dia").ToString + "X" + dr("Take_Up").ToString)
                        Next

                        Dim cmb As DataGridViewComboBoxColumn = CType(dgvDeadManConn.Columns("dgvDAdjSize"), DataGridViewComboBoxColumn)
                        cmb.DataSource = Nothing
                        cmb.DataSource = datalist
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjSize").ReadOnly = False
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").ReadOnly = False
                        dgvDeadManConn.CurrentRow.Cells("dgvDComSize").ReadOnly = False
                    End If
                End If
            ElseIf GuyFormPassingSet.Type_Guy = "EXIWRC" Then

                If GuyFormPassingSet.Dia >= 0.25 And GuyFormPassingSet.Dia <= 0.5 Then
                    ' EXIWRC from 0.25 to 0.5 forces Turnbuckle and locks it, and limits cbEndTerm
                    ' to Rope Clips and Spelter. No size list is bound in this band.
                    cbAdj.Value = "Turnbuckle"
                    cbAdj.ReadOnly = True


                    cbEndTerm.Items.Clear()
                    cbEndTerm.Items.Add("Rope Clips")
                    cbEndTerm.Items.Add("Spelter")


                ElseIf GuyFormPassingSet.Dia >= 0.625 And GuyFormPassingSet.Dia <= 2.25 Then
                    If cbAdj.Value = "Take Up" Then

                        Dim clsTakeUp As New clsTakeUp
                        clsTakeUp.ReadDataFromTakeUpXML()
                        dt = clsTakeUp.DtTakeUp.Copy
                        dt = dt.DefaultView.ToTable(True, "Take_Up")
                        For Each dr As DataRow In dt.Rows
                            datalist.Add(dr("Take_Up").ToString)
                        Next

                        dgvDeadManConn.CurrentRow.Cells("dgvDEndTerm").Value = "Not Applicable"
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").Value = "Open Strand"

                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").ReadOnly = True 'Set ComboBox

                        Dim cmb As DataGridViewComboBoxColumn = CType(dgvDeadManConn.Columns("dgvDAdjSize"), DataGridViewComboBoxColumn)
                        cmb.DataSource = Nothing
                        cmb.DataSource = datalist
                        dgvDeadManConn.CurrentRow.Cells("dgvDComSize").ReadOnly = True

                    ElseIf cbAdj.Value = "Turnbuckle" Then

                        dgvDeadManConn.CurrentRow.Cells("dgvDComSize").ReadOnly = True
                        Dim clsTurnbuckle As New clsTurnbuckle
                        clsTurnbuckle.ReadDataFromTurnbuckleXML()
                        dt = clsTurnbuckle.DtTurnbuckle
                        For Each dr As DataRow In dt.Rows
                            datalist.Add(dr("Dia").ToString + "X" + dr("Take_Up").ToString)
                        Next

                        Dim cmb As DataGridViewComboBoxColumn = CType(dgvDeadManConn.Columns("dgvDAdjSize"), DataGridViewComboBoxColumn)
                        cmb.DataSource = Nothing
                        cmb.DataSource = datalist
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjSize").ReadOnly = False
                    End If

                ElseIf GuyFormPassingSet.Dia >= 2.375 And GuyFormPassingSet.Dia <= 3 Then
                    ' From 2.375 to 3, the guy termination in dgvStackConn is forced to Spelter
                    ' and locked for this row, whichever adjustment is picked.
                    dgvStackConn.Rows(J - 1).Cells("dgvGuyTermination").Value = "Spelter"
                    dgvStackConn.Rows(J - 1).Cells("dgvGuyTermination").ReadOnly = True

                    If cbAdj.Value = "Take Up" Then
                        dgvDeadManConn.CurrentRow.Cells("dgvDEndTerm").Value = "Not Applicable"
                        dgvDeadManConn.CurrentRow.Cells("dgvDEndTerm").ReadOnly = True 'Set ComboBox
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").Value = "Open Strand"
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").ReadOnly = True 'Set ComboBox

                        Dim clsTakeUp As New clsTakeUp
                        clsTakeUp.ReadDataFromTakeUpXML()
                        dt = clsTakeUp.DtTakeUp.Copy
                        dt = dt.DefaultView.ToTable(True, "Take_Up")
                        For Each dr As DataRow In dt.Rows
                            datalist.Add(dr("Take_Up").ToString)
                        Next

                        Dim cmb As DataGridViewComboBoxColumn = CType(dgvDeadManConn.Columns("dgvDAdjSize"), DataGridViewComboBoxColumn)
                        cmb.DataSource = Nothing
                        cmb.DataSource = datalist
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjSize").ReadOnly = False
                    ElseIf cbAdj.Value = "Turnbuckle" Then

                        dgvDeadManConn.CurrentRow.Cells("dgvDEndTerm").Value = "Spelter"
                        dgvDeadManConn.CurrentRow.Cells("dgvDEndTerm").ReadOnly = True 'Set ComboBox


                        Dim clsTurnbuckle As New clsTurnbuckle
                        clsTurnbuckle.ReadDataFromTurnbuckleXML()
                        dt = clsTurnbuckle.DtTurnbuckle
                        For Each dr As DataRow In dt.Rows
                            datalist.Add(dr("Dia").ToString + "X" + dr("Take_Up").ToString)
                        Next

                        Dim cmb As DataGridViewComboBoxColumn = CType(dgvDeadManConn.Columns("dgvDAdjSize"), DataGridViewComboBoxColumn)
                        cmb.DataSource = Nothing
                        cmb.DataSource = datalist


                        ' When the size cell is empty and no computed size is pending, the
                        ' hardware gets 2.75X24, the first entry of the 14-item list checked
                        ' below. The cell is then set from the hardware either way.
                        If Not CompTBSize And dgvDeadManConn.CurrentRow.Cells("dgvDAdjSize").Value = "" Then
                            GuyFormPassHard.AdjSize = "2.75X24"
                        End If
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjSize").Value = GuyFormPassHard.AdjSize
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjSize").ReadOnly = False
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").ReadOnly = False
                    End If
                End If

            ElseIf GuyFormPassingSet.Type_Guy = "FIBER" Or GuyFormPassingSet.Type_Guy = "IWRC" Then 'Future wire table types here
                ' FIBER and IWRC from 3/16 to 0.5 only force and lock Turnbuckle; unlike EXIWRC,
                ' they leave cbEndTerm untouched.
                If GuyFormPassingSet.Dia >= 3 / 16 And GuyFormPassingSet.Dia <= 0.5 Then
                    cbAdj.Value = "Turnbuckle"
                    cbAdj.ReadOnly = True
                ElseIf GuyFormPassingSet.Dia >= 5 / 8 And GuyFormPassingSet.Dia <= 2.25 Then 'Needs to be provided for individual cells so that they match
                    If cbAdj.Value = "Take Up" Then

                        Dim clsTakeUp As New clsTakeUp
                        clsTakeUp.ReadDataFromTakeUpXML()
                        dt = clsTakeUp.DtTakeUp.Copy
                        dt = dt.DefaultView.ToTable(True, "Take_Up")
                        For Each dr As DataRow In dt.Rows
                            datalist.Add(dr("Take_Up").ToString)
                        Next

                        dgvDeadManConn.CurrentRow.Cells("dgvDEndTerm").Value = "Not Applicable"
                        dgvDeadManConn.CurrentRow.Cells("dgvDEndTerm").ReadOnly = True 'Set ComboBox
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").Value = "Open Strand"
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").ReadOnly = True 'Set ComboBox

                        Dim cmb As DataGridViewComboBoxColumn = CType(dgvDeadManConn.Columns("dgvDAdjSize"), DataGridViewComboBoxColumn)
                        cmb.DataSource = Nothing
                        cmb.DataSource = datalist
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjSize").ReadOnly = False
                        dgvDeadManConn.CurrentRow.Cells("dgvDComSize").ReadOnly = True

                    ElseIf cbAdj.Value = "Turnbuckle" Then

                        Dim clsTurnbuckle As New clsTurnbuckle
                        clsTurnbuckle.ReadDataFromTurnbuckleXML()
                        dt = clsTurnbuckle.DtTurnbuckle
                        For Each dr As DataRow In dt.Rows
                            datalist.Add(dr("Dia").ToString + "X" + dr("Take_Up").ToString)
                        Next

                        Dim cmb As DataGridViewComboBoxColumn = CType(dgvDeadManConn.Columns("dgvDAdjSize"), DataGridViewComboBoxColumn)
                        cmb.DataSource = Nothing
                        cmb.DataSource = datalist

                        If Not CompTBSize And dgvDeadManConn.CurrentRow.Cells("dgvDAdjSize").Value = "" Then
                            GuyFormPassHard.AdjSize = "2.75X24"
                        End If
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjSize").Value = GuyFormPassHard.AdjSize
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjSize").ReadOnly = False
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").ReadOnly = False

                    End If

                ElseIf GuyFormPassingSet.Dia >= 2.375 And GuyFormPassingSet.Dia <= 3 Then
                    dgvStackConn.Rows(J - 1).Cells("dgvGuyTermination").Value = "Spelter"
                    dgvStackConn.Rows(J - 1).Cells("dgvGuyTermination").ReadOnly = True
                    If cbAdj.Value = "Take Up" Then

                        Dim clsTakeUp As New clsTakeUp
                        clsTakeUp.ReadDataFromTakeUpXML()
                        dt = clsTakeUp.DtTakeUp.Copy
                        dt = dt.DefaultView.ToTable(True, "Take_Up")
                        For Each dr As DataRow In dt.Rows
                            datalist.Add(dr("Take_Up").ToString)
                        Next

                        dgvDeadManConn.CurrentRow.Cells("dgvDEndTerm").Value = "Not Applicable"
                        dgvDeadManConn.CurrentRow.Cells("dgvDEndTerm").ReadOnly = True 'Set ComboBox
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").Value = "Open Strand"
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").ReadOnly = True 'Set ComboBox

                        Dim cmb As DataGridViewComboBoxColumn = CType(dgvDeadManConn.Columns("dgvDAdjSize"), DataGridViewComboBoxColumn)
                        cmb.DataSource = Nothing
                        cmb.DataSource = datalist
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjSize").ReadOnly = False
                        dgvDeadManConn.CurrentRow.Cells("dgvDComSize").ReadOnly = True
                    ElseIf cbAdj.Value = "Turnbuckle" Then

                        dgvDeadManConn.CurrentRow.Cells("dgvDEndTerm").Value = "Spelter"
                        dgvDeadManConn.CurrentRow.Cells("dgvDEndTerm").ReadOnly = True 'Set ComboBox


                        Dim clsTurnbuckle As New clsTurnbuckle
                        clsTurnbuckle.ReadDataFromTurnbuckleXML()
                        dt = clsTurnbuckle.DtTurnbuckle
                        For Each dr As DataRow In dt.Rows
                            datalist.Add(dr("Dia").ToString + "X" + dr("Take_Up").ToString)
                        Next

                        Dim cmb As DataGridViewComboBoxColumn = CType(dgvDeadManConn.Columns("dgvDAdjSize"), DataGridViewComboBoxColumn)
                        cmb.DataSource = Nothing
                        cmb.DataSource = datalist
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjSize").ReadOnly = False
                        dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").ReadOnly = False
                    End If
                End If
            End If


            ' dgvDComSize follows the final adjustment: editable for Turnbuckle, locked for Take
            ' Up, unchanged for anything else.
            If cbAdj.Value = "Turnbuckle" Then
                dgvDeadManConn.CurrentRow.Cells("dgvDComSize").ReadOnly = False
            ElseIf cbAdj.Value = "Take Up" Then
                dgvDeadManConn.CurrentRow.Cells("dgvDComSize").ReadOnly = True
            End If

            'Make the update for the guybyguy stuff.
            GuyFormPassHard.AdjSize = Replace(GuyFormPassHard.AdjSize, " ", "")   ' Removing the spaces from the names

            ' The item count of the dgvDAdjSize column selects the list to check. A count of 14
            ' means the turnbuckle sizes, and 5 means the take-up lengths 96, 72, 48, 36 and 24.
            ' Any other count leaves AdjSizeNotFound False, as cleared at the start.
            If dgvDAdjSize.Items.Count = 14 Then
                If GuyFormPassHard.AdjSize <> "2.75X24" And GuyFormPassHard.AdjSize <> "2.50X24" And GuyFormPassHard.AdjSize <> "2.00X24" And GuyFormPassHard.AdjSize <> "1.75X24" And
                    GuyFormPassHard.AdjSize <> "1.50X24" And GuyFormPassHard.AdjSize <> "1.25X24" And GuyFormPassHard.AdjSize <> "1.00X24" And GuyFormPassHard.AdjSize <> "0.875X18" And
                    GuyFormPassHard.AdjSize <> "0.75X18" And GuyFormPassHard.AdjSize <> "0.625X12" And GuyFormPassHard.AdjSize <> "0.5X12" And GuyFormPassHard.AdjSize <> "0.375X6" And
                      GuyFormPassHard.AdjSize <> "0.3125X4.5" And GuyFormPassHard.AdjSize <> "0.25X4" Then
                    AdjSizeNotFound = True
                End If
            ElseIf dgvDAdjSize.Items.Count = 5 Then
                If GuyFormPassHard.AdjSize <> "96" And GuyFormPassHard.AdjSize <> "72" And GuyFormPassHard.AdjSize <> "48" And GuyFormPassHard.AdjSize <> "36" And GuyFormPassHard.AdjSize <> "24" Then
                    AdjSizeNotFound = True
                End If
            End If


            GuyFormPassingSet = Nothing
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Rope Clips fixes the adjustment type at Jaw-Jaw and locks it. Any other text unlocks the
    ''' type and keeps its value.
    ''' </summary>
    Private Sub cbEndTerm_SelectedIndexChanged(eventSender As System.Object, eventArgs As System.EventArgs)
        Dim J As Short


        Try
            J = dgvDeadManConn.CurrentRow.Index

            If cbEndTerm.Text = "Rope Clips" Then
                dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").Value = "Jaw-Jaw"
                dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").ReadOnly = True 'Set ComboBox
            Else
                dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").ReadOnly = False 'Set ComboBox
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the spelter note when the chosen termination is Spelter on a strand or user strand
    ''' wire. Otherwise it hides the note as soon as any stack row's termination is not "Spelter",
    ''' so the note stays visible only if every row is Spelter. J is the zero-based current row and
    ''' maps directly to Guys.GuySets(J).
    ''' </summary>
    Private Sub cbGuyTerm_TextChanged(eventSender As System.Object, eventArgs As System.EventArgs)
        Dim J As Short
        Dim GSet As clsGuySet

        Try
            J = dgvStackConn.CurrentRow.Index

            GSet = Guys.GuySets(J)

            With GSet
                If cbGuyTerm.Text = "Spelter" And (.Type_Guy = "STRAND" Or .Type_Guy = "USER_STRAND") Then
                    lblSpelterNote.Visible = True
                Else
                    For i = 0 To dgvStackConn.Rows.Count - 1
                        If dgvStackConn.Rows(i).Cells("dgvGuyTermination").Value <> "Spelter" Then
                            lblSpelterNote.Visible = False
                        End If
                    Next
                End If
            End With

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' On a strand or user strand wire, Rope Clips is refused: a message is shown, the combo
    ''' reverts to Spelter and is disabled, so the choice cannot be made again on that combo.
    ''' </summary>
    Private Sub cbGuyTerm_Leave(eventSender As System.Object, eventArgs As System.EventArgs)
        Dim J As Short
        Dim GSet As clsGuySet

        Try
            J = dgvStackConn.CurrentRow.Index
            GSet = Guys.GuySets(J)

            With GSet
                If .Type_Guy = "STRAND" Or .Type_Guy = "USER_STRAND" Then
                    If cbGuyTerm.Text = "Rope Clips" Then
                        MsgBox(
                            "The GUY TERMINATION cannot use Rope Clips since the Wire Type is STRAND.",
                            MsgBoxStyle.Critical, "BribeLor")
                        cbGuyTerm.Text = "Spelter"
                        cbGuyTerm.Enabled = False
                        Exit Sub
                    End If
                End If
            End With

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the dialog cancelled and closes it. FormGuys keeps the clone made in LaunchForm, so
    ''' the caller gets its data back unchanged.
    ''' </summary>
    Private Sub cmdCancel_Click(eventSender As System.Object, eventArgs As System.EventArgs)

        Cancel = True

        Me.Close()
    End Sub

    ''' <summary>
    ''' Sizes the turnbuckle for the current deadman row only. The adjustment type cell selects
    ''' SizeJawEye or SizeJawJaw, and any other type exits. The grid resolves the lower-case
    ''' "dgvdadjtype" name case-insensitively. Both calls write into JeTmp and JeTOIndexTmp. The
    ''' arrays span indexes 0 to 10 and store the result at the row index, so a row index above 10
    ''' raises an exception that is rethrown.
    ''' </summary>
    Private Sub cmdCompSize_Click()
        Dim J As Short
        Dim JeTO(10) As String
        Dim JjTO(10) As String
        Dim JeTOIndex(10) As Short
        Dim JjTOIndex(10) As Short

        Dim I As Short
        Dim NullMessage As String = ""
        Dim JjTmp As String = ""
        Dim JeTmp As String = ""
        Dim JeTOIndexTmp As Short

        Try

            J = dgvDeadManConn.CurrentRow.Index 'The number of the guy set is one above the index

            If dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").Value = "Jaw-Eye" Then
                SizeJawEye(J, JeTmp, JeTOIndexTmp)
            ElseIf dgvDeadManConn.CurrentRow.Cells("dgvdadjtype").Value = "Jaw-Jaw" Then
                SizeJawJaw(J, JeTmp, JeTOIndexTmp)
            Else
                Exit Sub
            End If

            'Place each size and type of turnbuckle in a different array for easy comparison.
            If JeTOIndexTmp <> 99 Then
                I = J
                JjTO(I) = JeTmp 'Jaw Jaw Turnbuckle Data
                JeTO(I) = JeTmp 'Jaw Eye Turnbuckle Data
                JjTOIndex(I) = JeTOIndexTmp
                JeTOIndex(I) = JeTOIndexTmp
            Else
                'Initialize a new guy set
                Dim GSet As clsGuySet = Guys.GuySets(I)
                Dim GHard As clsGuyHardware = GSet.Hardware

                'Next few lines of code puts everything in the same format and chooses Take Up for Guy/Deadman Connection adj size

                I = J
                GHard.Adj = "Take Up"

                GHard.AdjType = "Open Strand"
                Dim r1 = CType(dgvDeadManConn.CurrentRow.Cells(3), DataGridViewComboBoxCell)
                Dim DList = GetAdjSizeDataSource(GHard.Adj)
                For i3 = 0 To DList.Count - 1
                    r1.Items.Add(DList(i3))
                Next

                If Len(GHard.AdjSize) = 0 Or Len(GHard.AdjSize) > 4 Then
                    GHard.AdjSize = "96"
                End If
                r1 = Nothing
                JjTO(I) = GHard.Adj
                JeTO(I) = GHard.Adj
                JjTOIndex(I) = 99
                JeTOIndex(I) = 99
            End If
            'NullMessage is basically dragged through the rest of the file and tells how to format the information
            If JeTOIndex(I) = 0 Then
                If JjTOIndex(I) = 0 Then
                    NullMessage = "No Soln"
                    JjTmp = "No Soln"
                Else
                    NullMessage = "Jaw-Jaw"
                    JjTmp = JjTO(I)
                End If
            Else
                If JjTOIndex(I) = 0 Then
                    NullMessage = "Jaw-Eye"
                    JjTmp = JeTO(I)
                ElseIf JjTOIndex(I) = 99 Then
                    NullMessage = "Take Up"
                    JjTmp = "48"
                    dgvDeadManConn.CurrentRow.Cells("dgvDAdjst").Value = NullMessage
                Else
                    If dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").Value = "Jaw-Eye" Then
                        NullMessage = "Jaw-Eye"
                        JjTmp = JeTO(I)
                    Else
                        NullMessage = "Jaw-Jaw"
                        JjTmp = JjTO(I)
                    End If
                End If
            End If

            dgvDeadManConn.CurrentRow.Cells("dgvDAdjType").Value = NullMessage

            Dim TCell As DataGridViewComboBoxCell = CType(dgvDeadManConn.CurrentRow.Cells(3), DataGridViewComboBoxCell)
            ' Runs only when JjTmp is blank and the cell at column index 3 is bound to a
            ' DataTable. The blank value is then added as a row, CompTBSize is set, and the size
            ' cell gets the same value.
            If String.IsNullOrEmpty(JjTmp.Trim) Then
                Dim dt As DataTable = TCell.DataSource
                If dt IsNot Nothing Then
                    dt.Rows.Add(JjTmp)
                    CompTBSize = True
                    dgvDeadManConn.CurrentRow.Cells("dgvDAdjSize").Value = JjTmp
                End If
            End If
            TCell = Nothing

        Catch ex As Exception
            Throw ex
        End Try


    End Sub

    ''' <summary>
    ''' Validation runs first; a failure keeps the form open and copies no data. Each row's cells
    ''' are then copied into the matching guy set's hardware by position, which holds because Load
    ''' adds one row per set in order. A size cell holding "0" counts as no choice, so the stored
    ''' hardware size is kept and written back into the cell. Every size cell must hold a value
    ''' because Equals is called on it; Nothing raises an exception that the Catch reports while the
    ''' form stays open.
    ''' </summary>
    Private Sub cmdOK_Click(eventSender As System.Object, eventArgs As System.EventArgs) Handles cmdOk.Click

        Try
            'All data is being saved should we check.  Yes, we should check all values entered and saved by the user.

            Dim valid As Boolean = fnValidate()
            If valid = False Then
                Exit Sub
            End If

            For I As Integer = 0 To Guys.NumGuys - 1
                Dim GSet As clsGuySet = Guys.GuySets(I)
                Dim GHard As clsGuyHardware = GSet.Hardware 'Defines Hardware
                GHard.GuyTerm = dgvStackConn.Rows(I).Cells("dgvGuyTermination").Value
                If dgvStackConn.Rows(I).Cells("ShackleSize").Value.Equals("0") Then
                    dgvStackConn.Rows(I).Cells("ShackleSize").Value = GHard.ShackleSize
                Else
                    GHard.ShackleSize = dgvStackConn.Rows(I).Cells("ShackleSize").Value
                End If

                'Deadman connection tab
                GHard.Adj = dgvDeadManConn.Rows(I).Cells("dgvDAdjst").Value
                GHard.EndTerm = dgvDeadManConn.Rows(I).Cells("dgvDEndTerm").Value
                If dgvDeadManConn.Rows(I).Cells("dgvDAdjSize").Value.Equals("0") Then
                    dgvDeadManConn.Rows(I).Cells("dgvDAdjSize").Value = GHard.AdjSize
                Else
                    GHard.AdjSize = dgvDeadManConn.Rows(I).Cells("dgvDAdjSize").Value
                End If
                GHard.AdjType = dgvDeadManConn.Rows(I).Cells("dgvDAdjType").Value
                If GHard.Adj = "Turnbuckle" Then
                    Continue For
                ElseIf GHard.Adj = "Take Up" Then
                End If

            Next
            ' Only this clone reaches the caller through LaunchForm; edits left in Guys without
            ' pressing OK are discarded.
            FormGuys = Guys.Clone()
            ' The shared IsDataChanged flag is only ever raised here, never cleared, once the
            ' tracker reports a control changed since load.
            If IsDataChanged = False Then
                If _ControlTracker.IsDirty Then
                    IsDataChanged = True
                End If
            End If
            Me.Close() 'Close Form
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub


    ''' <summary>
    ''' Same cancel behaviour as cmdCancel_Click. It then forces a collection of all generations and
    ''' waits for pending finalizers before returning.
    ''' </summary>
    Private Sub cmdCancel_Click_1(sender As Object, e As EventArgs) Handles cmdCancel.Click
        Cancel = True
        Me.Close()

        System.GC.Collect(2)
        System.GC.WaitForPendingFinalizers()

    End Sub

    Private Sub dgvDeadManConn_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDeadManConn.CellContentClick

    End Sub

    Private Sub dgvDeadManConn_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDeadManConn.CellValueChanged
    End Sub

    Private Sub dgvDeadManConn_ControlAdded(sender As Object, e As ControlEventArgs) Handles dgvDeadManConn.ControlAdded
    End Sub

    Private Sub btnAutoSizeShackle_Click(sender As Object, e As EventArgs) Handles btnAutoSizeShackle.Click
        Try
            ' Only rows whose guy termination is Rope Clips, in any case or padding, are sized, so
            ' Spelter rows keep "N/A". The calculation receives the set's BS, the current shackle
            ' text and ASD. A blank or Nothing result leaves the cell as it was.
            For RowCount As Integer = 0 To dgvStackConn.Rows.Count - 1
                If dgvStackConn.Rows(RowCount).Cells("dgvGuyTermination").Value.ToString.Trim.ToLower.Equals("Rope Clips".Trim.ToLower) Then
                    Dim clsShackle As New clsShackle
                    Dim _ShackleSize As String = clsShackle.CalculateShackleSize(Guys.GuySets(RowCount).BS, dgvStackConn.Rows(RowCount).Cells("ShackleSize").Value.ToString, ASD)
                    If _ShackleSize IsNot Nothing AndAlso Not String.IsNullOrEmpty(_ShackleSize.Trim) Then
                        dgvStackConn.Rows(RowCount).Cells("ShackleSize").Value = _ShackleSize
                    End If
                End If
            Next
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub dgvStackConn_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvStackConn.CurrentCellDirtyStateChanged
        Try
            ' Commits a combo edit as soon as the cell turns dirty, so CellValueChanged fires on
            ' the selection instead of waiting for the cell to lose focus.
            If dgvStackConn.IsCurrentCellDirty Then
                dgvStackConn.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub dgvStackConn_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvStackConn.CellValueChanged
        Try
            ' Only user edits in column index 5 are checked. When the row's guy termination is
            ' Rope Clips and the shackle is "N/A", the user is warned and the shackle is reset to
            ' the default. IsLoading is raised around the reset so this handler does not check it
            ' again.
            If Not IsLoading Then
                If e.RowIndex >= 0 Then
                    If e.ColumnIndex = 5 Then
                        If dgvStackConn.Rows().Item(e.RowIndex).Cells("dgvGuyTermination").Value IsNot Nothing Then
                            If dgvStackConn.Rows().Item(e.RowIndex).Cells("dgvGuyTermination").Value.ToString.Trim.ToLower.Equals("Rope Clips".Trim.ToLower) Then
                                If dgvStackConn.Rows().Item(e.RowIndex).Cells("ShackleSize").Value.ToString.Trim.ToLower.Equals("N/A".Trim.ToLower) Then
                                    MessageBox.Show("You can not select this option, please select proper size", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    IsLoading = True
                                    dgvStackConn.Rows().Item(e.RowIndex).Cells("ShackleSize").Value = "G-213/S-213 25"
                                    IsLoading = False
                                End If

                            End If
                        End If

                    End If
                End If
            End If
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub btnAutoSizeTurnbuckle_Click(sender As Object, e As EventArgs) Handles btnAutoSizeTurnbuckle.Click
        Try
            Dim IsTurnbuckle As Boolean = False
            ' Turnbuckle rows get a size from CalculateAdjSize using the set's BS, Guys.Settings
            ' and ASD, with rows matched to guy sets by position. Blank results leave the cell
            ' unchanged. IsTurnbuckle is overwritten on every turnbuckle row, so whether the
            ' warning appears depends only on the last such row.
            For RowCount As Integer = 0 To dgvDeadManConn.Rows.Count - 1
                If dgvDeadManConn.Rows(RowCount).Cells("dgvDAdjst").Value.ToString.Trim.ToLower.Equals("Turnbuckle".Trim.ToLower) Then
                    Dim clsTurnbuckle As New clsTurnbuckle
                    Dim _TBsize As String = clsTurnbuckle.CalculateAdjSize(Guys.GuySets(RowCount).BS, Guys.Settings, ASD)
                    IsTurnbuckle = clsTurnbuckle.Isturnbuckle

                    If _TBsize IsNot Nothing AndAlso Not String.IsNullOrEmpty(_TBsize.Trim) Then
                        dgvDeadManConn.Rows(RowCount).Cells("dgvDAdjSize").Value = _TBsize
                    End If
                End If
            Next
            If IsTurnbuckle Then
                Dim msg As String = "The maximum calculated cable load is greater than any of the working capacities for turnbuckles found in the database." & ChrW(160) & " " &
                    "The size has been set to the largest size 2.75x24; however, even this turnbuckle working load is less than what is required to meet the maximum cable load." & ChrW(160) & " " &
                    "Recommend changing from a turnbuckle to a take-up, since take-up's have capacities that are as strong as the cables to which they are attached."
                MessageBox.Show(msg, ValretroProjectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            Call frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
End Class
