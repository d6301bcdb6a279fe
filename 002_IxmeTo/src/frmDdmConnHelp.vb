''' <summary>
''' Presents four exclusive choices for a deadman guy connection (closed spelter, open spelter, rope
''' clips, take up) and writes the chosen end termination, adjuster and adjuster type into a
''' hardware object. A LaunchForm overload stores the guy data and an index, clones that guy set's
''' hardware into HardInst, shows the form modally and, after it closes, clones HardInst back into
''' the set. On load the options are preset from the caller's dgvDeadManConn grid row when
''' GuyHardware is set, otherwise from HardInst. Closing checks the choice against the set's wire
''' type and diameter, updates HardInst and the grid row, and rebuilds CommonItemList, the size list
''' bound to the grid's dgvDAdjSize combo.
''' </summary>
Public Class frmDdmConnHelp
#Region "Fields"

    Private _Units_Form As String
    Private _Guys As MecaLibrary.Module_Guys.clsGuySys
    Private _GuySets As MecaLibrary.Module_Guys.clsGuySet_Collection
    Private _GuyHardware As frmGuyHardware
    ''' <summary>
    ''' Position of the edited guy set in GuySets; the matching grid row is index - 1. Three
    ''' LaunchForm overloads set it, while the two-argument overload uses whatever it already holds.
    ''' </summary>
    Private index As Integer
    Private _HardInst As MecaLibrary.Module_Guys.clsGuyHardware
    ''' <summary>
    ''' Connection efficiency picked on close: 1 for the spelter and take-up choices, 0.8 for rope
    ''' clips. It is set before the validation checks, so a rejected rope-clip or take-up choice
    ''' still leaves the new value.
    ''' </summary>
    Private _Eff As Double
    ''' <summary>
    ''' Size strings offered by the grid's dgvDAdjSize combo; rebuilt by SetDataSource and
    ''' InitilizedDataSource and bound by LoadTable or the Take Up branch of cmdClose_Click.
    ''' </summary>
    Private _commonItemList As New ArrayList
    ''' <summary>
    ''' Only the four-argument LaunchForm sets this; when it is not Nothing, the load handler
    ''' re-derives the selection from HardInst and checks Adj for Take Up first.
    ''' </summary>
    Private _Wiretype As String
#End Region

#Region "Public Properties"

    Public Property Units_Form As String
        Get
            Return _Units_Form
        End Get
        Set(ByVal value As String)
            _Units_Form = value
        End Set
    End Property

    Public Property Guys As MecaLibrary.Module_Guys.clsGuySys
        Get
            Return _Guys
        End Get
        Set(ByVal value As MecaLibrary.Module_Guys.clsGuySys)
            _Guys = value
        End Set
    End Property

    Public Property GuyHardware As frmGuyHardware
        Get
            Return _GuyHardware
        End Get
        Set(ByVal value As frmGuyHardware)
            _GuyHardware = value
        End Set
    End Property

    Public Property HardInst As MecaLibrary.Module_Guys.clsGuyHardware
        Get
            Return _HardInst
        End Get
        Set(ByVal value As MecaLibrary.Module_Guys.clsGuyHardware)
            _HardInst = value
        End Set
    End Property

    Public Property Eff As Double
        Get
            Return _Eff
        End Get
        Set(ByVal value As Double)
            _Eff = value
        End Set
    End Property

    Public Property CommonItemList As ArrayList
        Get
            Return _commonItemList
        End Get
        Set(ByVal value As ArrayList)
            _commonItemList = value
        End Set
    End Property

    Public Property Wiretype As String
        Get
            Return _Wiretype
        End Get
        Set(ByVal value As String)
            _Wiretype = value
        End Set
    End Property

    Public Property GuySets As MecaLibrary.Module_Guys.clsGuySet_Collection
        Get
            Return _GuySets
        End Get
        Set(ByVal value As MecaLibrary.Module_Guys.clsGuySet_Collection)
            _GuySets = value
        End Set
    End Property
#End Region

#Region "Events handlers"
    ''' <summary>
    ''' Presets one option from the caller's grid row, or from HardInst when there is no grid; a
    ''' value that matches no branch leaves the options as they are.
    ''' </summary>
    Private Sub frmDdmConnHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Dim TopLevCheck As Short = 1

            ' index is converted to Short and the row read is index - 1, e.g. index 3 reads grid
            ' row 2.
            TopLevCheck = index

            If Not GuyHardware Is Nothing Then
                ' Take Up in the adjuster column wins; otherwise a Turnbuckle row is classified by
                ' its end termination and, for Spelter, by adjuster type.
                If GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDAdjst").Value = "Take Up" Then
                    Me.optDmTakeUp.Checked = True

                    Me.optDmRopeClips.Checked = False
                    Me.optDmClosedSpelter.Checked = False
                    Me.optDmOpenSpelter.Checked = False
                ElseIf GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDAdjst").Value = "Turnbuckle" Then

                    If GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDEndTerm").Value = "Spelter" Then

                        If GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDAdjType").Value = "Jaw-Jaw" Then
                            Me.optDmClosedSpelter.Checked = True

                            Me.optDmOpenSpelter.Checked = False
                            Me.optDmRopeClips.Checked = False
                            Me.optDmTakeUp.Checked = False
                        ElseIf GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDAdjType").Value = "Jaw-Eye" Then
                            Me.optDmOpenSpelter.Checked = True

                            Me.optDmClosedSpelter.Checked = False
                            Me.optDmRopeClips.Checked = False
                            Me.optDmTakeUp.Checked = False
                        End If
                    ElseIf GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDEndTerm").Value = "Rope Clips" Then

                        Me.optDmRopeClips.Checked = True

                        Me.optDmTakeUp.Checked = False
                        Me.optDmClosedSpelter.Checked = False
                        Me.optDmOpenSpelter.Checked = False
                    End If
                End If
            Else 'GuyHardware Is Nothing
                ' This path checks EndTerm and AdjType but not Adj, so hardware saved as a take-up
                ' (EndTerm Not Applicable) checks no option here.
                If Not HardInst Is Nothing Then
                    If HardInst.EndTerm = "Spelter" Then

                        If HardInst.AdjType = "Jaw-Jaw" Then
                            Me.optDmClosedSpelter.Checked = True

                            Me.optDmOpenSpelter.Checked = False
                            Me.optDmRopeClips.Checked = False
                            Me.optDmTakeUp.Checked = False
                        ElseIf HardInst.AdjType = "Jaw-Eye" Then
                            Me.optDmOpenSpelter.Checked = True

                            Me.optDmClosedSpelter.Checked = False
                            Me.optDmRopeClips.Checked = False
                            Me.optDmTakeUp.Checked = False
                        End If
                    ElseIf HardInst.EndTerm = "Rope Clips" Then

                        Me.optDmRopeClips.Checked = True

                        Me.optDmTakeUp.Checked = False
                        Me.optDmClosedSpelter.Checked = False
                        Me.optDmOpenSpelter.Checked = False
                    End If
                End If
            End If

            ' Runs after either branch above and can override it: with a wire type given, HardInst
            ' decides, and Adj = Take Up is recognized before EndTerm.
            If Not Wiretype Is Nothing Then
                If Not HardInst Is Nothing Then
                    If HardInst.Adj = "Take Up" Then
                        Me.optDmTakeUp.Checked = True

                        Me.optDmClosedSpelter.Checked = False
                        Me.optDmOpenSpelter.Checked = False
                        Me.optDmRopeClips.Checked = False
                    Else
                        If HardInst.EndTerm = "Spelter" Then
                            If HardInst.AdjType = "Jaw-Jaw" Then
                                Me.optDmClosedSpelter.Checked = True

                                Me.optDmOpenSpelter.Checked = False
                                Me.optDmRopeClips.Checked = False
                                Me.optDmTakeUp.Checked = False
                            ElseIf HardInst.AdjType = "Jaw-Eye" Then
                                Me.optDmOpenSpelter.Checked = True

                                Me.optDmClosedSpelter.Checked = False
                                Me.optDmRopeClips.Checked = False
                                Me.optDmTakeUp.Checked = False
                            End If
                        ElseIf HardInst.EndTerm = "Rope Clips" Then

                            Me.optDmRopeClips.Checked = True

                            Me.optDmTakeUp.Checked = False
                            Me.optDmClosedSpelter.Checked = False
                            Me.optDmOpenSpelter.Checked = False
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' Errors in the handlers are shown to the user rather than thrown.
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Commits the checked option into HardInst, and into the grid row when GuyHardware is set,
    ''' then closes. A failed rope-clip or take-up check exits before Me.Close, leaving the dialog
    ''' open for another choice.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        Try
            Dim TopLevCheck As Short = 1

            TopLevCheck = index
            ' Default turnbuckle size in the Dia X Take_Up form SetDataSource builds; only the
            ' take-up branch replaces it.
            HardInst.AdjSize = "2.75X24"

            ' Must run before the branches: it fills CommonItemList with take-up or turnbuckle
            ' sizes depending on the checked option, and LoadTable and the take-up column binding
            ' below use that list.
            SetDataSource()

            If optDmClosedSpelter.Checked = True Then

                Eff = 1

                HardInst.EndTerm = "Spelter"
                HardInst.Adj = "Turnbuckle"
                HardInst.AdjType = "Jaw-Jaw"

                If Not GuyHardware Is Nothing Then
                    GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDEndTerm").Value = "Spelter"
                    GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDAdjst").Value = "Turnbuckle"
                    GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDAdjType").Value = HardInst.AdjType
                    ' Rebinds this row's size cell to the freshly built turnbuckle list and clears
                    ' its value.
                    LoadTable(TopLevCheck)
                End If

            ElseIf optDmOpenSpelter.Checked = True Then

                Eff = 1

                HardInst.EndTerm = "Spelter"
                HardInst.Adj = "Turnbuckle"
                HardInst.AdjType = "Jaw-Eye"

                If Not GuyHardware Is Nothing Then
                    GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDEndTerm").Value = "Spelter"
                    GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDAdjst").Value = "Turnbuckle"
                    GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDAdjType").Value = HardInst.AdjType
                    LoadTable(TopLevCheck)
                End If
            ElseIf optDmRopeClips.Checked = True Then

                Eff = 0.8

                ' GuySets must be set and hold an entry at index here; LaunchForm's bounds check
                ' does not cover this read.
                If Not GuySets(index) Is Nothing Then
                    If GuySets(index).Type_Guy = "STRAND" Then
                        ' STRAND wire rejects rope clips whatever its diameter.
                        MsgBox("When the WIRE TYPE = 'STRAND' then the END TERMINATION cannot use Rope Clips.  Please make another selection.", MsgBoxStyle.Critical, "Error")
                        Exit Sub
                    ElseIf GuySets(index).Type_Guy = "EXIWRC" Or GuySets(index).Type_Guy = "IWRC" Or GuySets(index).Type_Guy = "FIBER" Then
                        ' For these rope types a Dia above 2.25 rejects rope clips.
                        If GuySets(index).Dia > "2.25" Then
                            MsgBox("The Guy Diameter is greater than 2.25 inches therefore the End Termination can not use Rope Clips.")
                            Exit Sub
                        End If
                    End If
                End If

                HardInst.EndTerm = "Rope Clips"
                HardInst.Adj = "Turnbuckle"
                HardInst.AdjType = "Jaw-Jaw"

                ' Unlike the spelter branches, LoadTable is not called here, so the row's size
                ' cell keeps its current list and value.
                If Not GuyHardware Is Nothing Then
                    GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDEndTerm").Value = "Rope Clips"
                    GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDAdjst").Value = "Turnbuckle"
                    GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDAdjType").Value = HardInst.AdjType
                End If
            ElseIf optDmTakeUp.Checked = True Then

                Eff = 1

                If Not GuySets(index) Is Nothing Then
                    If GuySets(index).Type_Guy = "EXIWRC" Or GuySets(index).Type_Guy = "IWRC" Or GuySets(index).Type_Guy = "FIBER" Then
                        ' Take-ups are refused for these rope types from 0.1875 to 0.5 inclusive:
                        ' a 0.375 rope is rejected, a 0.625 rope passes.
                        If GuySets(index).Dia >= 0.1875 And GuySets(index).Dia <= 0.5 Then
                            MsgBox("There is not a Take Up for the Wire Diameter specified.  Please select another option.", MsgBoxStyle.Critical, "Unavailable Size")
                            Exit Sub
                        End If
                    End If
                End If

                ' A take-up records no end termination of its own, and its adjuster type is Open
                ' Strand.
                HardInst.EndTerm = "Not Applicable"
                HardInst.Adj = "Take Up"
                HardInst.AdjType = "Open Strand"

                If Not GuyHardware Is Nothing Then
                    GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDAdjst").Value = "Take Up"
                    If GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDAdjst").Value = "Take Up" Then
                        ' The size is taken from the row's existing size cell before the column is
                        ' rebound below.
                        HardInst.AdjSize = GuyHardware.dgvDeadManConn.Rows(TopLevCheck - 1).Cells("dgvDAdjSize").Value
                    End If


                    Dim TakeSize As DataGridViewComboBoxColumn = GuyHardware.dgvDeadManConn.Columns("dgvDAdjSize")
                    ' Setting Nothing first makes the next assignment a real change of source, so
                    ' the whole column shows the take-up list SetDataSource just built.
                    TakeSize.DataSource = Nothing
                    TakeSize.DataSource = CommonItemList
                End If

                ' Sizes that are empty or longer than four characters become 96: the default
                ' 2.75X24 (seven characters), still present when no grid supplied a size, is
                ' replaced, while a take-up size such as 48 is kept.
                If Len(HardInst.AdjSize) = 0 Or Len(HardInst.AdjSize) > 4 Then
                    HardInst.AdjSize = "96"
                End If

            End If
            Me.Close()


            Exit Sub
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Each option handler unchecks the other three when its own option turns on; those unchecks
    ''' re-enter the handlers with False, which does nothing, so the four act as one exclusive
    ''' group.
    ''' </summary>
    Private Sub optDmClosedSpelter_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDmClosedSpelter.CheckedChanged
        Dim newValue As Boolean = CBool(eventSender.Checked)
        If newValue Then
            optDmOpenSpelter.Checked = False
            optDmRopeClips.Checked = False
            optDmTakeUp.Checked = False
        End If
    End Sub

    Private Sub optDmOpenSpelter_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDmOpenSpelter.CheckedChanged
        Dim newValue As Boolean = CBool(eventSender.Checked)
        If newValue Then
            optDmClosedSpelter.Checked = False
            optDmRopeClips.Checked = False
            optDmTakeUp.Checked = False
        End If
    End Sub

    Private Sub optDmRopeClips_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDmRopeClips.CheckedChanged
        Dim newValue As Boolean = CBool(eventSender.Checked)
        If newValue Then
            optDmClosedSpelter.Checked = False
            optDmOpenSpelter.Checked = False
            optDmTakeUp.Checked = False
        End If
    End Sub

    Private Sub optDmTakeUp_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optDmTakeUp.CheckedChanged
        Dim newValue As Boolean = CBool(eventSender.Checked)
        If newValue Then
            optDmClosedSpelter.Checked = False
            optDmOpenSpelter.Checked = False
            optDmRopeClips.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Replaces HardInst instead of editing it, so the hardware LaunchForm writes back is a new
    ''' set's hardware with EndTerm None.
    ''' </summary>
    Private Sub btnNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNone.Click
        Try

            Dim guyset As New MecaLibrary.Module_Guys.clsGuySet
            If Not guyset Is Nothing Then
                HardInst = guyset.Hardware
            Else
                HardInst = New MecaLibrary.Module_Guys.clsGuyHardware
            End If

            ' This check decides the result: the new set's Hardware when it exists, otherwise a
            ' fresh clsGuyHardware.
            If Not guyset.Hardware Is Nothing Then
                HardInst = guyset.Hardware
            Else
                HardInst = New MecaLibrary.Module_Guys.clsGuyHardware
            End If

            HardInst.EndTerm = "None"


            Me.Close()

            Exit Sub
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' HardInst is left as it was on entry, so LaunchForm writes back an unchanged clone; only
    ''' CommonItemList is rebuilt, chosen by HardInst.Adj rather than by the checked option.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Call InitilizedDataSource()
            Me.Close()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
#End Region

#Region "Public Methods"
    ''' <summary>
    ''' Grid-driven overload: the index comes from the caller form's GWIndex, and that form's
    ''' dgvDeadManConn is what the load and close handlers read and write.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Guys As MecaLibrary.Module_Guys.clsGuySys, ByVal _Units As String, ByVal _GuyHardware As frmGuyHardware)
        Try
            Me.GuyHardware = _GuyHardware
            Me.Units_Form = _Units
            Me.Guys = _Guys
            index = Me.GuyHardware.GWIndex

            ' The copy in and out is skipped when index is above GuySets.Count; an index equal to
            ' Count still passes.
            If Not index > _Guys.GuySets.Count Then
                Me.GuySets = _Guys.GuySets
                ' Editing a clone keeps the guy set's own hardware untouched while the dialog is
                ' open; it is replaced only after ShowDialog returns, again with a clone.
                Me.HardInst = _Guys.GuySets(index).Hardware.Clone
            End If

            Me.ShowDialog()

            If Not index > _Guys.GuySets.Count Then
                _Guys.GuySets = Me.GuySets
                ' Runs after every way of closing, including Cancel and the window's close box, so
                ' the written-back hardware is whatever HardInst holds at that point.
                _Guys.GuySets(index).Hardware = Me.HardInst.Clone
            End If

        Catch ex As Exception
            ' Errors go to the caller instead of being shown here.
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Index-driven overload: _GuyHardware here names the field itself, so GuyHardware keeps its
    ''' current value (Nothing on a new form) and the handlers work from HardInst alone.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Guys As MecaLibrary.Module_Guys.clsGuySys, ByVal _Units As String, ByVal _index As Integer)
        Try
            Me.GuyHardware = _GuyHardware
            Me.Units_Form = _Units
            Me.Guys = _Guys
            index = _index

            If Not index > _Guys.GuySets.Count Then
                Me.GuySets = _Guys.GuySets
                Me.HardInst = _Guys.GuySets(index).Hardware.Clone
            End If

            Me.ShowDialog()

            If Not index > _Guys.GuySets.Count Then
                _Guys.GuySets = Me.GuySets
                _Guys.GuySets(index).Hardware = Me.HardInst.Clone
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Works on a clone of the collection and, since _GuySets is ByRef, hands the caller a clone of
    ''' the edited copy after the dialog closes. Setting Wiretype makes the load handler derive the
    ''' option from HardInst.
    ''' </summary>
    Public Sub LaunchForm(ByRef _GuySets As MecaLibrary.Module_Guys.clsGuySet_Collection, ByVal _Units As String, ByVal _index As Integer, ByVal _Wiretype As String)
        Try
            Me.GuyHardware = _GuyHardware
            Me.Units_Form = _Units
            index = _index
            Wiretype = _Wiretype
            Me.GuySets = _GuySets.Clone

            If Not index > _GuySets.Count Then
                Me.HardInst = _GuySets(index).Hardware.Clone
            End If

            Me.ShowDialog()

            ' The caller's collection is swapped for a new clone before the hardware is written,
            ' so the write lands in that new collection.
            _GuySets = Me.GuySets.Clone

            If Not index > _GuySets.Count Then
                _GuySets(index).Hardware = Me.HardInst.Clone
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Sets neither index nor GuyHardware, so it edits the set at whatever index already holds (0
    ''' on a new form).
    ''' </summary>
    Public Sub LaunchForm(ByRef _Guys As MecaLibrary.Module_Guys.clsGuySys, ByVal _Units As String)
        Try
            Me.Units_Form = _Units
            Me.Guys = _Guys


            If Not index > _Guys.GuySets.Count Then
                Me.GuySets = _Guys.GuySets
                Me.HardInst = _Guys.GuySets(index).Hardware.Clone
            End If

            Me.ShowDialog()

            If Not index > _Guys.GuySets.Count Then
                _Guys.GuySets = Me.GuySets
                _Guys.GuySets(index).Hardware = Me.HardInst.Clone
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' J is the row number counted from 1, so row J - 1 is edited; GuyHardware must be set.
    ''' </summary>
    Public Sub LoadTable(ByVal J As Integer)
        Try
            Dim TakeSize As DataGridViewComboBoxCell = GuyHardware.dgvDeadManConn.Rows(J - 1).Cells("dgvDAdjSize")
            TakeSize.DataSource = Nothing
            ' Clearing the value before rebinding leaves the cell without a selection the new list
            ' might not contain.
            TakeSize.Value = Nothing
            TakeSize.DataSource = CommonItemList

            Exit Sub
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same list as SetDataSource, but picks the source from HardInst.Adj rather than
    ''' from the checked option.
    ''' </summary>
    Private Sub InitilizedDataSource()
        Try
            Dim dt As New DataTable
            If Me.HardInst.Adj = "Take Up" Then
                If Me.CommonItemList.Count > 0 Then
                    Me.CommonItemList.Clear()
                End If
                Dim Takeup As New MecaLibrary.Module_Guys.clsTakeUp
                Takeup.ReadDataFromTakeUpXML()
                dt = Takeup.DtTakeUp.Copy
                ' ToTable with distinct set to True keeps one row per Take_Up value, so repeated
                ' sizes appear once.
                dt = DirectCast(dt.DefaultView.ToTable(True, "Take_Up"), DataTable)
                For Each row As DataRow In dt.Rows
                    Me.CommonItemList.Add(row("Take_Up").ToString)
                Next
            Else
                Dim Turn As New MecaLibrary.Module_Guys.clsTurnbuckle
                Turn.ReadDataFromTurnbuckleXML()

                ' Turnbuckle rows are not de-duplicated, and this branch adds to the list without
                ' clearing it first.
                dt = Turn.DtTurnbuckle

                For Each row As DataRow In dt.Rows
                    Me.CommonItemList.Add(row("Dia").ToString + "X" + row("Take_Up").ToString)
                Next
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Fills CommonItemList from take-up or turnbuckle data depending on optDmTakeUp; only the
    ''' take-up branch clears the list before adding.
    ''' </summary>
    Private Sub SetDataSource()
        Dim dt As New DataTable
        Try

            If optDmTakeUp.Checked = True Then
                If Me.CommonItemList.Count > 0 Then
                    Me.CommonItemList.Clear()
                End If
                Dim Takeup As New MecaLibrary.Module_Guys.clsTakeUp
                Takeup.ReadDataFromTakeUpXML()
                dt = Takeup.DtTakeUp.Copy
                dt = DirectCast(dt.DefaultView.ToTable(True, "Take_Up"), DataTable)
                For Each row As DataRow In dt.Rows
                    Me.CommonItemList.Add(row("Take_Up").ToString)
                Next
            Else
                Dim Turn As New MecaLibrary.Module_Guys.clsTurnbuckle
                Turn.ReadDataFromTurnbuckleXML()

                dt = Turn.DtTurnbuckle

                For Each row As DataRow In dt.Rows
                    ' Each entry joins Dia, X and Take_Up, e.g. Dia 1.25 and Take_Up 18 give
                    ' 1.25X18, the format of the default size in cmdClose_Click.
                    Me.CommonItemList.Add(row("Dia").ToString + "X" + row("Take_Up").ToString)
                Next
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

End Class
