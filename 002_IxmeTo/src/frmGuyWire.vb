' Modal editor for a stack's guy wire sets and deadman sets. LaunchForm clones the caller's
' clsGuySys into Guys, GuySetClone and FormGuys, shows the dialog, and hands FormGuys back through
' its ByRef argument. Loading lays out the deadman grid in four-row blocks and fills one guy grid
' row per set through Send_Guy_Info_To_Datagrid. Cell edits and clicks go through NewWireChg,
' Get_Guy_Info_From_Datagrid and Send_Guy_Info_To_Datagrid, which move values between grid rows
' and clsGuySet objects in form units and keep GuySetClone aligned with the grid rows. btnOk_Click
' checks both grids, rebuilds Guys from them and copies it into FormGuys before closing.
Imports System.IO
Imports MecaLibrary
Imports MecaLibrary.Module_Guys
Imports MecaLibrary.Meca_GuyLug
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaRTB
Imports MecaLibrary.MecaFunctions
Imports Tracker_Module

Public Class frmGuyWire
    Public CompTBSize As Boolean
    ''' <summary>
    ''' Set while btnStandardValues_Click rewrites the deadman grid, so chkSym_CheckedChanged
    ''' ignores the symmetry box change that handler makes at its end.
    ''' </summary>
    Public SkipChg As Boolean
    ''' <summary>
    ''' Holds 999 while frmGuyWire_Load merges the rows. NewWireChg returns at once while it holds
    ''' that value, and the load resets it to 0 afterwards.
    ''' </summary>
    Public LoadFlag As Short
    Public cbxDeadmanSeatNo As ComboBox
    Public cbxWireDia As ComboBox
    Public cbxWireType As ComboBox
    ''' <summary>
    ''' Row that the cbxWireDia and cbxWireType handlers act on; they do nothing unless it equals
    ''' the grid's current row.
    ''' </summary>
    Public IndexDgvGuyWire As Short
    Dim ctr As Int32 = 0
    ''' <summary>
    ''' Number of deadman sets as last counted by loading, adding or deleting a set. The add handler
    ''' derives the next set number from the grid's row count, not from this field.
    ''' </summary>
    Dim ctrDeadMan As Integer
    ''' <summary>
    ''' Row count recorded by dgvGuyWireInfo_RowsAdded and written into the new row as its set
    ''' number.
    ''' </summary>
    Dim ctrNumGuys As Integer

    ''' <summary>
    ''' False until frmGuyWire_Load finishes. While it is False, the RowsAdded, CellValueChanged and
    ''' CellClick handlers skip their work, so the load's own cell writes trigger no recalculation.
    ''' The stack-termination check in CellValueChanged also lowers it briefly around its own write.
    ''' </summary>
    Dim formLoad As Boolean
    ''' <summary>
    ''' Raised while Send_Guy_Info_To_Datagrid writes a row's cells and lowered once the combo
    ''' columns of that row are filled.
    ''' </summary>
    Dim GridLoad As Boolean
    ''' <summary>
    ''' Set when OK is pressed so the CellValueChanged and CellClick handlers ignore the cell
    ''' changes btnOk_Click makes. Only a completed NewWireChg call clears it again.
    ''' </summary>
    Private IsOkClick As Boolean

    Private _GuySetNo As Integer
    Private _Units_Form As String
    ''' <summary>
    ''' Working copy that the grids edit. btnOk_Click clears it and rebuilds it from the grids.
    ''' </summary>
    Private _Guys As New clsGuySys
    ''' <summary>
    ''' Guy sets kept in grid row order. Send_Guy_Info_To_Datagrid appends to it when IsNew is set
    ''' and otherwise replaces the entry at the row index. It is the collection handed to the stack
    ''' and deadman connection help forms.
    ''' </summary>
    Private _GuySetClone As New clsGuySet_Collection
    ''' <summary>
    ''' Only btnOk_Click replaces it with the rebuilt Guys. LaunchForm returns whatever it holds
    ''' when the dialog closes.
    ''' </summary>
    Private _FormGuys As New clsGuySys ' New Collection of Guy Set in which User is editing.
    Private _Elev_Max As Double
    Private _Elev_Min As Double
    Private _Elev_Adj As Double
    Private _GWIndex As Int32
    Private _StackEff As Double
    Private _DeadmanEff As Double
    Dim Demo As Boolean
    ''' <summary>
    ''' One list shared by GetAdjSizeDataSource and GetShackleSizeDataSource. Each call clears and
    ''' refills this same instance and returns it, so callers copy the items out before making the
    ''' next call.
    ''' </summary>
    Private _SizeDataList As New ArrayList
    Friend AdjSizeNotFound As Boolean
    Private _MaxGuyLoad As Double
    Private _ASD As Boolean
    Private _IsNew As Boolean
    ''' <summary>
    ''' Set only by btnCancel_Click.
    ''' </summary>
    Public Cancel As Boolean = False

    ''' <summary>
    ''' Control snapshot taken after loading finishes. It is created only when IsDataChanged is
    ''' False, and btnOk_Click reads it only under that same condition.
    ''' </summary>
    Private _ControlTracker As FormControlTracker

    Public Property Units_Form() As String
        Get
            Return _Units_Form
        End Get
        Set(ByVal value As String)
            _Units_Form = value
        End Set
    End Property

    Public Property Guys() As clsGuySys
        Get
            Return _Guys
        End Get
        Set(ByVal value As clsGuySys)
            _Guys = value
        End Set
    End Property

    Public Property Elev_Max() As Double
        Get
            Return _Elev_Max
        End Get
        Set(ByVal value As Double)
            _Elev_Max = value
        End Set
    End Property

    Public Property Elev_Min() As Double
        Get
            Return _Elev_Min
        End Get
        Set(ByVal value As Double)
            _Elev_Min = value
        End Set
    End Property

    Public Property Elev_Adj() As Double
        Get
            Return _Elev_Adj
        End Get
        Set(ByVal value As Double)
            _Elev_Adj = value
        End Set
    End Property

    Public Property GuySetNo() As Integer
        Get
            Return _GuySetNo
        End Get
        Set(ByVal value As Integer)
            _GuySetNo = value
        End Set
    End Property

    Public Property GWIndex() As Int32
        Get
            Return _GWIndex
        End Get
        Set(ByVal value As Int32)
            _GWIndex = value
        End Set
    End Property
    Public Property StackEff() As Double
        Get
            Return _StackEff
        End Get
        Set(ByVal value As Double)
            _StackEff = value
        End Set
    End Property
    Public Property DeadmanEff() As Double
        Get
            Return _DeadmanEff
        End Get
        Set(ByVal value As Double)
            _DeadmanEff = value
        End Set
    End Property
    Public Property SizeDataList() As ArrayList
        Get
            Return _SizeDataList
        End Get
        Set(ByVal value As ArrayList)
            _SizeDataList = value
        End Set
    End Property
    Public Property MaxGuyLoad() As Double
        Get
            Return _MaxGuyLoad
        End Get
        Set(ByVal value As Double)
            _MaxGuyLoad = value
        End Set
    End Property
    Public Property ASD() As Boolean
        Get
            Return _ASD
        End Get
        Set(ByVal value As Boolean)
            _ASD = value
        End Set
    End Property
    Public Property FormGuys() As clsGuySys
        Get
            Return _FormGuys
        End Get
        Set(ByVal value As clsGuySys)
            _FormGuys = value
        End Set
    End Property
    Public Property GuySetClone() As clsGuySet_Collection
        Get
            Return _GuySetClone
        End Get
        Set(ByVal value As clsGuySet_Collection)
            _GuySetClone = value
        End Set
    End Property
    Public Property IsNew() As Boolean
        Get
            Return _IsNew
        End Get
        Set(ByVal value As Boolean)
            _IsNew = value
        End Set
    End Property

    ''' <summary>
    ''' Clones the caller's system three times: Guys is what the grids edit, GuySetClone follows the
    ''' grid rows, and FormGuys is the result. The parameter _Guys shadows the field of the same
    ''' name, so here it always means the caller's object. ShowDialog blocks until the form closes,
    ''' and then the caller's reference is replaced by a clone of FormGuys. Because only a completed
    ''' OK stores the rebuilt sets there, a cancelled dialog returns FormGuys without them.
    ''' </summary>
    Public Sub LaunchForm(ByRef _Guys As clsGuySys, _ElevMax As Double, _ElevMin As Double, _ElevAdj As Double, _Units As String, _Demo As Boolean, _ASD As Boolean)
        Units_Form = _Units
        Guys = _Guys.Clone
        GuySetClone = _Guys.GuySets.Clone
        FormGuys = _Guys.Clone
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        Me.ASD = _ASD
        Demo = _Demo
        Me.ShowDialog()
        _Guys = FormGuys.Clone
    End Sub

    ' Returns the data source for the AdjSize column dropdown list
    Private Function GetAdjSizeDataSource(adj As String) As ArrayList
        ' Take Up reads the take-up table and keeps only distinct Take_Up values. Any other
        ' non-empty name reads the turnbuckle table and builds Dia X Take_Up labels, so Dia 2 and
        ' Take_Up 24 give 2X24. A null or empty name leaves the shared list as the previous call
        ' left it and returns it unchanged.
        Try
            Dim DTAdjSizeDataSource As New DataTable


            If Not adj Is Nothing Then
                If Not String.IsNullOrEmpty(adj) Then
                    ' Both sides are trimmed and lowered before comparing, so any casing of Take
                    ' Up with surrounding spaces also selects the take-up table.
                    If (adj.Trim.ToLower.Equals("Take Up".Trim.ToLower)) Then

                        ' Reading the Take Up Data
                        Dim TakeUpInst As New clsTakeUp
                        TakeUpInst.ReadDataFromTakeUpXML()
                        DTAdjSizeDataSource = TakeUpInst.DtTakeUp.Copy
                        ' Removing Duplicate Rows based on a column
                        DTAdjSizeDataSource = DTAdjSizeDataSource.DefaultView.ToTable(True, "Take_Up")

                        ' Removing Conflict.
                        If (_SizeDataList.Count > 0) Then _SizeDataList.Clear()

                        ' Adding Data to SizeDataList
                        For Each row As DataRow In DTAdjSizeDataSource.Rows
                            _SizeDataList.Add(row.Item("Take_Up").ToString)
                        Next

                    Else


                        Dim TurnBuckleInst As New clsTurnbuckle
                        TurnBuckleInst.ReadDataFromTurnbuckleXML()
                        ' Unlike the take-up branch, this one keeps every row, so repeated Dia and
                        ' Take_Up pairs give repeated items.
                        DTAdjSizeDataSource = TurnBuckleInst.DtTurnbuckle

                        ' Removing Conflict.
                        If (_SizeDataList.Count > 0) Then _SizeDataList.Clear()

                        ' Adding Data to SizeDataList
                        For Each row As DataRow In DTAdjSizeDataSource.Rows
                            _SizeDataList.Add(row.Item("Dia").ToString & "X" & row.Item("Take_Up").ToString)
                        Next

                    End If

                End If

            End If


            Return _SizeDataList
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    Private Function GetShackleSizeDataSource() As ArrayList
        Try
            Dim DTShackleDataSource As New DataTable

            Dim ShackleInst As New clsShackle
            ShackleInst.ReadDataFromShackleXML()


            DTShackleDataSource = ShackleInst.dtShackle.Copy
            ' Removing Conflict.
            If (_SizeDataList.Count > 0) Then _SizeDataList.Clear()
            ' Adding Data to SizeDataList
            For Each row As DataRow In DTShackleDataSource.Rows
                _SizeDataList.Add(row.Item("Model").ToString + " " + (Convert.ToDouble(row.Item("Capacity").ToString) / 2000).ToString())
            Next
            ' N/A is appended last on every call, so the value written for Spelter stack
            ' terminations is always an item of a shackle cell built from this list.
            _SizeDataList.Add("N/A")

            Return _SizeDataList
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Reads one guy grid row into a new clsGuySet, converting each text cell from the form's units
    ''' through the Unit_* converters. Empty cells get the same defaults Send_Guy_Info_To_Datagrid
    ''' uses, and only the diameter default is also written back into the grid. The row must exist;
    ''' a bad Index or an unparsable cell raises an exception that is passed up.
    ''' </summary>
    Private Function Get_Guy_Info_From_Datagrid(ByVal Index As Integer) As clsGuySet
        Dim GuyInst As New clsGuySet

        Try
            With GuyInst
                .Elev = (Unit_Elev.GetValFromForm(CStr(dgvGuyWireInfo.Rows(Index).Cells("dgvfElev").Value), Units_Form, True))
                ' The grid numbers deadman sets from 1, but the object stores them from 0, so a
                ' cell holding 2 gives DM_Num 1.
                .DM_Num = CInt(Unit_Integer.GetValFromForm(CStr(dgvGuyWireInfo.Rows(Index).Cells("dgvfDeadmanSetNo").Value), Units_Form, False) - 1)
                If Not dgvGuyWireInfo.Rows(Index).Cells("dgvfWireDia").Value Is Nothing Then
                    .Dia = dgvGuyWireInfo.Rows(Index).Cells("dgvfWireDia").Value
                Else
                    ' A missing diameter becomes 1 in both the object and the cell, so the row
                    ' shows the value that was assumed.
                    .Dia = "1"
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfWireDia").Value = "1"
                End If
                .Type_Guy = CStr(dgvGuyWireInfo.Rows(Index).Cells("dgvfWireType").Value)
                .Pretension = Unit_Force_Big.GetValFromForm(CStr(dgvGuyWireInfo.Rows(Index).Cells("dgvfPreten").Value), Units_Form, False)
                .BS = Unit_Force_Big.GetValFromForm(CStr(dgvGuyWireInfo.Rows(Index).Cells("dgvfBrStr").Value), Units_Form, False)
                .Area = Unit_Len_2.GetValFromForm(CStr(dgvGuyWireInfo.Rows(Index).Cells("dgvfArea").Value), Units_Form, False)
                .Wt = Unit_WtUni.GetValFromForm(CStr(dgvGuyWireInfo.Rows(Index).Cells("dgvfLinWt").Value), Units_Form, False)
                If Not dgvGuyWireInfo.Rows(Index).Cells("dgvfModOfElas").Value Is Nothing Then
                    If (Convert.ToDouble(dgvGuyWireInfo.Rows(Index).Cells("dgvfModOfElas").Value.ToString) > 0) Then
                        .Modulus = Unit_Stress_Big.GetValFromForm(CStr(dgvGuyWireInfo.Rows(Index).Cells("dgvfModOfElas").Value), Units_Form, False)
                    End If
                End If
                ' A missing connection efficiency defaults to 0.8, stack efficiency to 1 and
                ' deadman efficiency to 0.8, each formatted through FmtStr.
                If Not dgvGuyWireInfo.Rows(Index).Cells("dgvfEff").Value Is Nothing Then
                    .Eff = Unit_None3.GetValFromForm(CStr(dgvGuyWireInfo.Rows(Index).Cells("dgvfEff").Value), Units_Form, False)
                Else
                    .Eff = FmtStr(0.8, 1, 2)
                End If
                ' The cap is checked on the raw cell text. For example, an entry of 1.2 shows the
                ' message and the cell is set to 1.0.
                If (MecaFunctions.StrVal(dgvGuyWireInfo.Rows(Index).Cells("dgvfEff").Value) > 1) Then
                    MsgBox("The highest Guy End Connection Efficincy that can be entered is 1.0.  The value has been changed to 1.0.")
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfEff").Value = 1.0
                Else
                    ' Do nothing
                End If
                If Not dgvGuyWireInfo.Rows(Index).Cells("StkEff").Value Is Nothing Then
                    .StkEff = Unit_None3.GetValFromForm(CStr(dgvGuyWireInfo.Rows(Index).Cells("StkEff").Value), Units_Form, False)
                Else

                    .StkEff = FmtStr(1, 1, 2)
                End If

                If Not dgvGuyWireInfo.Rows(Index).Cells("DeMEff").Value Is Nothing Then
                    .DeMEff = Unit_None3.GetValFromForm(CStr(dgvGuyWireInfo.Rows(Index).Cells("DeMEff").Value), Units_Form, False)
                Else
                    .DeMEff = FmtStr(0.8, 1, 2)

                End If

                ' Stack termination defaults to Spelter, and that choice drives the shackle
                ' default below.
                If Not dgvGuyWireInfo.Rows(Index).Cells("StackTermination").Value Is Nothing Then
                    .Hardware.GuyTerm = CStr(dgvGuyWireInfo.Rows(Index).Cells("StackTermination").Value)
                Else
                    .Hardware.GuyTerm = "Spelter"
                End If

                If Not dgvGuyWireInfo.Rows(Index).Cells("ShackleSize").Value Is Nothing Then
                    .Hardware.ShackleSize = CStr(dgvGuyWireInfo.Rows(Index).Cells("ShackleSize").Value)
                Else
                    ' With no shackle entered, a Spelter termination gets N/A and any other
                    ' termination gets G-213/S-213 25.
                    If (.Hardware.GuyTerm.Trim.ToLower.Equals("Spelter".Trim.ToLower)) Then
                        .Hardware.ShackleSize = "N/A"
                    Else
                        .Hardware.ShackleSize = "G-213/S-213 25"
                    End If

                End If


                If Not dgvGuyWireInfo.Rows(Index).Cells("Adj").Value Is Nothing Then
                    .Hardware.Adj = CStr(dgvGuyWireInfo.Rows(Index).Cells("Adj").Value)
                Else
                    .Hardware.Adj = "Turnbuckle"
                End If

                If Not dgvGuyWireInfo.Rows(Index).Cells("EndTermination").Value Is Nothing Then
                    .Hardware.EndTerm = CStr(dgvGuyWireInfo.Rows(Index).Cells("EndTermination").Value)
                Else
                    .Hardware.EndTerm = "Rope Clips"
                End If

                If Not dgvGuyWireInfo.Rows(Index).Cells("AdjType").Value Is Nothing Then
                    .Hardware.AdjType = CStr(dgvGuyWireInfo.Rows(Index).Cells("AdjType").Value)
                Else
                    .Hardware.AdjType = "Jaw-Jaw"
                End If

                If Not dgvGuyWireInfo.Rows(Index).Cells("AdjSize").Value Is Nothing Then
                    .Hardware.AdjSize = CStr(dgvGuyWireInfo.Rows(Index).Cells("AdjSize").Value)
                Else
                    ' If the ADJ type is TAKe up then the size is 96"
                    ' Else it is calculated for a turnbuckle.
                    If Not .Hardware.Adj Is Nothing Then
                        ' An empty Adj leaves AdjSize unset. The take-up match here compares with
                        ' the text TakeUp after trimming and lowering both sides.
                        If Not String.IsNullOrEmpty(.Hardware.Adj) Then
                            If .Hardware.Adj.Trim.ToLower.Equals("TakeUp".Trim.ToLower) Then
                                .Hardware.AdjSize = "96"
                            Else
                                .Hardware.AdjSize = "2X24"
                            End If
                        End If
                    End If
                End If

            End With


            Return GuyInst

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ' This function displays the previously entered values in the Guy Wire info form if the user has entered
    ' Guy Wire info into the control and then deleted it
    Public Sub Send_Guy_Info_To_Datagrid(ByVal Index As Integer, ByVal GuyInst As clsGuySet)

        ' Merges one clsGuySet with grid row Index field by field. Where the cell already holds a
        ' value the object takes it, and where the cell is empty the object's value, or a default,
        ' is written into it. Afterwards GuyInst is appended to GuySetClone when IsNew is set, or
        ' else replaces the entry at Index, so the clone list stays aligned with the rows.
        ' Demo_Check runs at both ends, so demo diameters override whatever is merged.
        Try
            Demo_Check()

            With GuyInst
                GridLoad = True
                If dgvGuyWireInfo.Rows(Index).Cells("dgvfWireDia").Value Is Nothing Then
                    If .Dia > 0 Then
                        If IsComboListValidValue(CType(dgvGuyWireInfo.Rows(Index).Cells("dgvfWireDia"), DataGridViewComboBoxCell), .Dia.ToString) = True Then
                            dgvGuyWireInfo.Rows(Index).Cells("dgvfWireDia").Value = .Dia.ToString
                        Else
                            ' A stored diameter missing from the list falls back to 0.1875, the
                            ' first list item. A zero or negative diameter leaves the cell empty.
                            dgvGuyWireInfo.Rows(Index).Cells("dgvfWireDia").Value = "0.1875"
                        End If
                    Else
                        'Do Nothing
                    End If
                Else
                    .Dia = dgvGuyWireInfo.Rows(Index).Cells("dgvfWireDia").Value
                End If
                If dgvGuyWireInfo.Rows(Index).Cells("dgvfWireType").Value Is Nothing Then
                    If Not .Type_Guy Is Nothing Then
                        If IsComboListValidValue(CType(dgvGuyWireInfo.Rows(Index).Cells("dgvfWireType"), DataGridViewComboBoxCell), CStr(.Type_Guy)) = True Then
                            dgvGuyWireInfo.Rows(Index).Cells("dgvfWireType").Value = CStr(.Type_Guy)
                        Else
                            ' An unknown wire type likewise falls back to EXIWRC.
                            dgvGuyWireInfo.Rows(Index).Cells("dgvfWireType").Value = "EXIWRC"
                        End If
                    Else
                        'Do Nothing
                    End If
                Else
                    .Type_Guy = dgvGuyWireInfo.Rows(Index).Cells("dgvfWireType").Value
                End If
                ' Only catalog wire types with a positive diameter are recalculated by
                ' GetWtAreaBS. USER_STRAND and USER_ROPE keep the values the user typed.
                If Not .Dia <= 0 Then
                    If Not .Type_Guy Is Nothing Then
                        If Not .Type_Guy = "USER_STRAND" Then
                            If Not .Type_Guy = "USER_ROPE" Then
                                .GetWtAreaBS()
                            End If
                        End If
                    End If
                End If
                ' Set default value of pretension if the units were changed to metric.
                If .Pretension <= 0 Then
                    ' Worked example: a breaking strength of 40000 with no pretension gives 2400,
                    ' which is 6 percent.
                    .Pretension = (.BS * 0.06)
                End If
                ' An empty elevation cell is seeded from the object or, when that is not positive,
                ' from 70 percent of Elev_Max; Elev_Max 100 gives 70. The cell is then rewritten
                ' from .Elev through Unit_Elev whether or not it was just seeded.
                If dgvGuyWireInfo.Rows(Index).Cells("dgvfElev").Value Is Nothing Then
                    If .Elev > 0 Then
                        dgvGuyWireInfo.Rows(Index).Cells("dgvfElev").Value = Unit_Elev2.SendStrToForm(CObj(.Elev), Units_Form, False, True)
                    Else
                        dgvGuyWireInfo.Rows(Index).Cells("dgvfElev").Value = Unit_Elev2.SendStrToForm(CObj(Elev_Max * 0.7), Units_Form, False, True)
                    End If
                Else
                    .Elev = Unit_Elev.GetValFromForm(CStr(dgvGuyWireInfo.Rows(Index).Cells("dgvfElev").Value), Units_Form, True)
                End If

                dgvGuyWireInfo.Rows(Index).Cells("dgvfElev").Value = Unit_Elev.SendStrToForm(CObj(.Elev), Units_Form, False, True)
                ' Area, breaking strength, pretension and linear weight follow the same rule: a
                ' filled cell wins over the object, and an empty cell is filled from it.
                If Not dgvGuyWireInfo.Rows(Index).Cells("dgvfArea").Value Is Nothing Then .Area = dgvGuyWireInfo.Rows(Index).Cells("dgvfArea").Value Else dgvGuyWireInfo.Rows(Index).Cells("dgvfArea").Value = Unit_Len_2.SendStrToForm(CObj(.Area), Units_Form, False, False)
                If Not dgvGuyWireInfo.Rows(Index).Cells("dgvfBrStr").Value Is Nothing Then .BS = dgvGuyWireInfo.Rows(Index).Cells("dgvfBrStr").Value Else dgvGuyWireInfo.Rows(Index).Cells("dgvfBrStr").Value = Unit_Force_Big.SendStrToForm(CObj(.BS), Units_Form, False, False)
                If Not dgvGuyWireInfo.Rows(Index).Cells("dgvfPreten").Value Is Nothing Then .Pretension = dgvGuyWireInfo.Rows(Index).Cells("dgvfPreten").Value Else dgvGuyWireInfo.Rows(Index).Cells("dgvfPreten").Value = Unit_Force_Big.SendStrToForm(CObj(.Pretension), Units_Form, False, False)
                If Not dgvGuyWireInfo.Rows(Index).Cells("dgvfLinWt").Value Is Nothing Then .Wt = dgvGuyWireInfo.Rows(Index).Cells("dgvfLinWt").Value Else dgvGuyWireInfo.Rows(Index).Cells("dgvfLinWt").Value = Unit_WtUni.SendStrToForm(CObj(.Wt), Units_Form, False, False)
                ' The efficiency cells are always overwritten from the object. StkEff and DeMEff
                ' are first set to their 1.00 and 0.80 defaults and then replaced by the object's
                ' values.
                dgvGuyWireInfo.Rows(Index).Cells("dgvfEff").Value = FmtStr(CType(.Eff, Single), 1, 2)
                dgvGuyWireInfo.Rows(Index).Cells("StkEff").Value = FmtStr(1, 1, 2)
                dgvGuyWireInfo.Rows(Index).Cells("DeMEff").Value = FmtStr(0.8, 1, 2)
                If Not .StkEff.ToString Is Nothing Then dgvGuyWireInfo.Rows(Index).Cells("StkEff").Value = (.StkEff) Else dgvGuyWireInfo.Rows(Index).Cells("StkEff").Value = FmtStr(1, 1, 2)
                If Not .DeMEff.ToString Is Nothing Then dgvGuyWireInfo.Rows(Index).Cells("DeMEff").Value = (.DeMEff) Else dgvGuyWireInfo.Rows(Index).Cells("DeMEff").Value = FmtStr(0.8, 1, 2)
                ' Taking Default value for Modulus.
                If Not dgvGuyWireInfo.Rows(Index).Cells("dgvfModOfElas").Value Is Nothing Then
                    ' A positive modulus in the grid is read into the object. A zero or empty cell
                    ' is replaced by the object's modulus, so a user entry of 0 never stays.
                    If (Convert.ToDouble(dgvGuyWireInfo.Rows(Index).Cells("dgvfModOfElas").Value.ToString) > 0) Then
                        .Modulus = Unit_Stress_Big.GetValFromForm(CStr(dgvGuyWireInfo.Rows(Index).Cells("dgvfModOfElas").Value), Units_Form, False)
                    Else
                        dgvGuyWireInfo.Rows(Index).Cells("dgvfModOfElas").Value = Unit_Stress_Big.SendStrToForm(CObj(Val(.Modulus)), Units_Form, False, False)
                    End If
                Else
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfModOfElas").Value = Unit_Stress_Big.SendStrToForm(CObj(Val(.Modulus)), Units_Form, False, False)
                End If
                ' Stack termination follows the cell-wins rule with Spelter as the default. From
                ' here on it must not be null, because the shackle logic below trims it.
                If Not dgvGuyWireInfo.Rows(Index).Cells("StackTermination").Value Is Nothing Then
                    .Hardware.GuyTerm = dgvGuyWireInfo.Rows(Index).Cells("StackTermination").Value
                Else
                    'Sent Data to Datagrid
                    If (.Hardware.GuyTerm Is Nothing) Then .Hardware.GuyTerm = "Spelter"
                    dgvGuyWireInfo.Rows(Index).Cells("StackTermination").Value = .Hardware.GuyTerm
                End If

                ' Populate the ShackleSize Column
                Dim cellShackleSize As New DataGridViewComboBoxCell
                ' Each row gets its own combo cell with items copied from the shared shackle list.
                ' The copy is needed because GetAdjSizeDataSource refills that same list later in
                ' this method.
                Dim TempShackleSize As ArrayList = GetShackleSizeDataSource()

                For scs As Int32 = 0 To TempShackleSize.Count - 1
                    cellShackleSize.Items.Add(TempShackleSize(scs))
                Next
                ' Assigning a new cell replaces the row's old ShackleSize cell together with its
                ' item list.
                dgvGuyWireInfo.Rows(Index).Cells("ShackleSize") = cellShackleSize
                ' Mono inserts a cell set by name before the old one; the old one is dropped.
                If dgvGuyWireInfo.Rows(Index).Cells.Count > dgvGuyWireInfo.ColumnCount Then dgvGuyWireInfo.Rows(Index).Cells.RemoveAt(ShackleSize.Index + 1)

                If .Hardware.ShackleSize Is Nothing Then
                    If (.Hardware.GuyTerm.Trim.ToLower.Equals("Spelter".Trim.ToLower)) Then
                        .Hardware.ShackleSize = "N/A"
                    Else
                        .Hardware.ShackleSize = "G-213/S-213 25"
                    End If
                End If


                ' If the cell holds a value, the object takes it. Otherwise the object's size is
                ' written only when it is one of the cell's items, so an unlisted size leaves the
                ' cell blank.
                If Not dgvGuyWireInfo.Rows(Index).Cells("ShackleSize").Value Is Nothing Then
                    .Hardware.ShackleSize = (dgvGuyWireInfo.Rows(Index).Cells("ShackleSize").Value)
                Else
                    ' Sent Data to Datagrid
                    If IsComboListValidValue(CType(dgvGuyWireInfo.Rows(Index).Cells("ShackleSize"), DataGridViewComboBoxCell), .Hardware.ShackleSize) = True Then
                        dgvGuyWireInfo.Rows(Index).Cells("ShackleSize").Value = .Hardware.ShackleSize
                    End If
                End If

                ' A Spelter stack termination locks the shackle cell; any other termination
                ' unlocks it.
                If (.Hardware.GuyTerm.Trim.ToLower.Equals("Spelter".Trim.ToLower)) Then
                    dgvGuyWireInfo.Rows(Index).Cells("ShackleSize").ReadOnly = True
                Else
                    dgvGuyWireInfo.Rows(Index).Cells("ShackleSize").ReadOnly = False
                End If
                ' Adjuster, end termination and adjuster type follow the cell-wins rule, with
                ' Turnbuckle, Rope Clips and Jaw-Jaw as their defaults.
                If Not dgvGuyWireInfo.Rows(Index).Cells("Adj").Value Is Nothing Then
                    .Hardware.Adj = dgvGuyWireInfo.Rows(Index).Cells("Adj").Value
                Else
                    ' Sent Data to Datagrid
                    If .Hardware.Adj Is Nothing Then .Hardware.Adj = "Turnbuckle"
                    dgvGuyWireInfo.Rows(Index).Cells("Adj").Value = .Hardware.Adj
                End If

                If Not dgvGuyWireInfo.Rows(Index).Cells("EndTermination").Value Is Nothing Then
                    .Hardware.EndTerm = dgvGuyWireInfo.Rows(Index).Cells("EndTermination").Value
                Else
                    ' Sent Data to Datagrid
                    If .Hardware.EndTerm Is Nothing Then .Hardware.EndTerm = "Rope Clips"
                    dgvGuyWireInfo.Rows(Index).Cells("EndTermination").Value = .Hardware.EndTerm
                End If

                If Not dgvGuyWireInfo.Rows(Index).Cells("AdjType").Value Is Nothing Then
                    .Hardware.AdjType = dgvGuyWireInfo.Rows(Index).Cells("AdjType").Value
                Else
                    ' Sent Data to Datagrid
                    If .Hardware.AdjType Is Nothing Then .Hardware.AdjType = "Jaw-Jaw"
                    dgvGuyWireInfo.Rows(Index).Cells("AdjType").Value = .Hardware.AdjType
                End If

                ' Populate the AdjSize Column
                Dim cellAdjSize As New DataGridViewComboBoxCell
                ' The AdjSize items depend on Adj, so the list is rebuilt for each row after Adj
                ' is settled. The cell-count check that follows mirrors the one for ShackleSize.
                Dim TempAdjSize As ArrayList = GetAdjSizeDataSource(.Hardware.Adj)

                For acs As Int32 = 0 To TempAdjSize.Count - 1
                    cellAdjSize.Items.Add(TempAdjSize(acs))
                Next
                dgvGuyWireInfo.Rows(Index).Cells("AdjSize") = cellAdjSize
                If dgvGuyWireInfo.Rows(Index).Cells.Count > dgvGuyWireInfo.ColumnCount Then dgvGuyWireInfo.Rows(Index).Cells.RemoveAt(AdjSize.Index + 1)

                ' When no size is stored yet, Take Up gets 96. Anything else asks
                ' clsTurnbuckle.CalculateAdjSize, using the breaking strength already written into
                ' the row above, the system settings and the ASD flag. A blank result leaves the
                ' size unset.
                If Not .Hardware.Adj Is Nothing Then
                    If Not String.IsNullOrEmpty(.Hardware.Adj) Then
                        If .Hardware.Adj.Trim.ToLower.Equals("Take Up".Trim.ToLower) Then
                            If .Hardware.AdjSize Is Nothing Then
                                .Hardware.AdjSize = "96"
                            End If
                        Else
                            If .Hardware.AdjSize Is Nothing Then
                                Dim TurnbuckleInst As New clsTurnbuckle
                                Dim TurnbuckleSize As String = TurnbuckleInst.CalculateAdjSize(
                                                                Convert.ToDouble(dgvGuyWireInfo.Rows(Index).Cells("dgvfBrStr").Value.ToString),
                                                                Guys.Settings, ASD)
                                If Not TurnbuckleSize Is Nothing Then
                                    If Not String.IsNullOrEmpty(TurnbuckleSize.Trim) Then _
                                    .Hardware.AdjSize = TurnbuckleSize
                                End If
                            End If
                        End If
                    End If
                End If

                ' As with the shackle, an existing cell value wins, and the object's size is
                ' written only when it is one of the rebuilt items.
                If dgvGuyWireInfo.Rows(Index).Cells("AdjSize").Value IsNot Nothing Then
                    .Hardware.AdjSize = dgvGuyWireInfo.Rows(Index).Cells("AdjSize").Value
                Else
                    If IsComboListValidValue(CType(dgvGuyWireInfo.Rows(Index).Cells("AdjSize"), DataGridViewComboBoxCell), .Hardware.AdjSize) = True Then
                        dgvGuyWireInfo.Rows(Index).Cells("AdjSize").Value = .Hardware.AdjSize
                    End If
                End If

                ' Add to Datagrid the Deadman number which is associated with guy wire.
                Dim DM_Num As Integer = dgvfDeadManSetNo.Items.Count
                ' Compares the stored zero-based DM_Num with the 1-based item texts and writes
                ' DM_Num + 1 on a match; if nothing matches, the last pass writes 1. With items 1
                ' to 3, DM_Num 1 matches item 1 and shows 2, while DM_Num 0 matches nothing and
                ' shows 1. An empty item list leaves the cell untouched.
                For DeadmanCount As Integer = 0 To DM_Num - 1
                    Dim DeadManIndex_Val As Integer = Val(dgvfDeadManSetNo.Items(DeadmanCount))

                    If .DM_Num = DeadManIndex_Val Then
                        dgvGuyWireInfo.Rows(Index).Cells("dgvfDeadManSetNo").Value = Unit_Integer.SendStrToForm(CObj(.DM_Num + 1), Units_Form, False, False)
                        Exit For
                    ElseIf (DeadmanCount = DM_Num - 1) Then
                        dgvGuyWireInfo.Rows(Index).Cells("dgvfDeadManSetNo").Value = Unit_Integer.SendStrToForm(CObj(1), Units_Form, False, False)
                    End If
                Next

                ' Rewrites the diameter cell with the list item whose numeric value equals .Dia,
                ' so the cell shows the list's own text. No match leaves the cell as it is.
                For i As Int32 = 0 To dgvfWireDia.Items.Count - 1
                    Dim dgvfWireDiaValue As Double = Val(dgvfWireDia.Items.Item(i)) ' Converting String to Double
                    If .Dia = dgvfWireDiaValue Then
                        dgvGuyWireInfo.Rows(Index).Cells("dgvfWireDia").Value = dgvfWireDia.Items.Item(i)
                        Exit For
                    End If
                Next

                ' The wire type cell is set to .Type_Guy when it is a list item and to EXIWRC
                ' otherwise.
                For j As Int32 = 0 To dgvfWireType.Items.Count - 1
                    Dim dgvfWireTypeValue As String = CStr(dgvfWireType.Items.Item(j))
                    If dgvfWireTypeValue = .Type_Guy Then
                        dgvGuyWireInfo.Rows(Index).Cells("dgvfWireType").Value = .Type_Guy
                        Exit For
                    Else
                        If j = dgvfWireType.Items.Count - 1 Then
                            dgvGuyWireInfo.Rows(Index).Cells("dgvfWireType").Value = "EXIWRC"
                        End If
                    End If
                Next

                GridLoad = False

                Demo_Check()


            End With
            dgvGuyWireInfo.Refresh()
            ' IsNew is set only by btnInsertGuyWires_Click, around its NewWireChg call. Every
            ' other call replaces the entry at Index, which must already exist in GuySetClone.
            If Me.IsNew = True Then
                Me.GuySetClone.Add(GuyInst)
            Else
                Me.GuySetClone.RemoveAt(Index)
                Me.GuySetClone.Insert(Index, GuyInst)
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' In demo mode, locks the diameter column and forces every guy set and every grid row to
    ''' 0.875. Otherwise it unlocks the column and clears the demo label. It runs from the row
    ''' merge, NewWireChg and OK, so the demo limit is reapplied after each of them. The row loop
    ''' indexes Guys.GuySets by grid row, so it expects at least as many guy sets as rows.
    ''' </summary>
    Private Sub Demo_Check()
        Try
            Dim Wire_Dia_Val As Double
            Wire_Dia_Val = 0.875 ' in
            If (Demo) Then ' If Demo is TRUE then the guy wire dia is always 0.875 in.
                lblDemo.Text = "Demo is limited to only guy wire Dia of 0.875 in, full version has sizes from 3/16 in [4.8] to 3 in [76]."
            Else
                lblDemo.Text = ""
            End If

            ' Checking it for each guy wire info.
            For iG As Integer = 0 To Me.Guys.GuySets.Count - 1
                With Me.Guys.GuySets(iG)
                    If (Demo) Then
                        dgvfWireDia.ReadOnly = True ' Changes made for Wire Dia column.
                        .Dia = Wire_Dia_Val
                    Else
                        dgvfWireDia.ReadOnly = False
                    End If

                End With
            Next

            For iR As Integer = 0 To dgvGuyWireInfo.Rows.Count - 1
                With Me.Guys.GuySets(iR)
                    If (Demo) Then 'demo check block if demo is true then disable values 
                        dgvfWireDia.ReadOnly = True ' Changes made for Wire Dia column.
                        ' Written only when it differs: Mono raises CellValueChanged (which calls back
                        ' here) for an equal value too.
                        If CStr(dgvGuyWireInfo.Rows(iR).Cells("dgvfWireDia").Value) <> Wire_Dia_Val.ToString Then dgvGuyWireInfo.Rows(iR).Cells("dgvfWireDia").Value = Wire_Dia_Val.ToString
                    Else
                        dgvfWireDia.ReadOnly = False
                    End If

                End With
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Opens the pretension form on the working Guys, passing this form along with the unit system.
    ''' </summary>
    Private Sub CalcPT_Click(eventSender As Object, eventArgs As EventArgs) Handles CalcPT.Click
        Try
            Dim frmPretensionInst As New frmPretension
            With frmPretensionInst
                .LaunchForm(Guys, Units_Form, Me)
            End With

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Only marks Cancel and closes. FormGuys keeps what it held, so LaunchForm hands back the
    ''' system without the grid edits.
    ''' </summary>
    Private Sub btnCancel_Click(eventSender As Object, eventArgs As EventArgs) Handles btnCancel.Click
        Cancel = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' Builds both grids from Guys before formLoad is raised. It lays out the deadman grid, then
    ''' one guy row per set, the diameter and wire type lists, the row merges, the unit headers, the
    ''' 3 or 4 guy option and the demo locking. Errors are shown rather than raised, so a failed
    ''' load still leaves the form open.
    ''' </summary>
    Private Sub frmGuyWire_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        ' Static locals keep their values between calls on the same form instance.
        Static F_lVal As Short
        Static F_lCurrentVal As Short
        formLoad = False

        Try
            If Not Guys Is Nothing Then
                Dim iNumDM As Integer = Guys.NumDM
                Dim lSymmetrical As Boolean = Guys.Symmetrical
                Dim iGuysPerSet As Integer = Guys.GuysPerSet
                Dim iNumGuys As Integer = Guys.NumGuys
                Dim strUnitElev As String
                Dim strUnitForce As String
                Dim strUnitStress As String
                Dim strUnitWtUni As String
                Dim strUnitLen2 As String


                ' Deadman set numbers are offered as the strings 1 to NumDM. btnAddDeadman_Click
                ' and btnDeleteDeadman_Click keep this list in step with the grid.
                For i As Integer = 1 To iNumDM
                    Me.dgvfDeadManSetNo.Items.Add(i.ToString)
                Next

                ' Each deadman set becomes four rows: a silver bold header reading Deadman Set #n,
                ' then Radius, Elevation and Orientation rows with one column per guy. Every
                ' handler that walks this grid, including OK, add, delete, click and standard
                ' values, relies on this four-row block.
                For iDM As Integer = 1 To iNumDM
                    With Me.Guys.GuySets(iDM - 1)
                        Dim iRow As Integer
                        iRow = dgvDeadMan.Rows.Add("", "", "", "", "")


                        Dim dgvDeadManDefaultCellStyle As New DataGridViewCellStyle

                        dgvDeadManDefaultCellStyle.BackColor = Color.Silver
                        dgvDeadManDefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)

                        dgvDeadMan.Rows.Item(iRow).Cells(0).Value = "Deadman Set #" & iDM.ToString
                        ctrDeadMan = iDM
                        dgvDeadMan.Rows(iRow).DefaultCellStyle = dgvDeadManDefaultCellStyle

                        strUnitElev = Unit_Elev.UnitStr(Units_Form)
                        ' Each value row holds a label plus up to five values. Only the first
                        ' GuysPerSet value columns are filled from DMSets.
                        Dim RadiusVar(5) As String
                        RadiusVar(0) = "Radius (" & strUnitElev & ")"
                        Dim ElevationVar(5) As String
                        ElevationVar(0) = "Elevation (" & strUnitElev & ")"
                        Dim OrientationVar(5) As String
                        OrientationVar(0) = "Orientation (Deg)"
                        Dim DmSetVar As clsDMSet
                        For iColumn As Integer = 1 To Me.Guys.GuysPerSet
                            DmSetVar = Me.Guys.DMSets(iDM - 1)
                            RadiusVar(iColumn) = Unit_Len_Big.SendStrToForm(Val(DmSetVar.Radius(iColumn - 1)), Units_Form, False, False)
                            ElevationVar(iColumn) = Unit_Elev.SendStrToForm(Val(DmSetVar.Elev(iColumn - 1)), Units_Form, False, True)
                            OrientationVar(iColumn) = Unit_Deg.SendStrToForm(CObj(DmSetVar.Orien(iColumn - 1)), Units_Form, False, False)
                        Next
                        dgvDeadMan.Rows.Add(RadiusVar)
                        dgvDeadMan.Rows.Add(ElevationVar)
                        dgvDeadMan.Rows.Add(OrientationVar)
                    End With
                Next
                ' The checkbox is the inverse of Symmetrical: a symmetrical system leaves it
                ' unchecked, and btnOk_Click maps it back the same way.
                If lSymmetrical = True Then
                    Me.chkSym.CheckState = System.Windows.Forms.CheckState.Unchecked
                Else
                    Me.chkSym.CheckState = System.Windows.Forms.CheckState.Checked
                End If

                ' Adjustable End Connection
                If iNumGuys > 0 Then
                    With Me.Guys.GuySets(0)
                        ' Rows are added only when the first set has a positive breaking strength.
                        ' F_lVal becomes that set's pretension as a whole percentage, so 2400 of
                        ' 40000 gives 6, and it drops to 0 once any set with a positive diameter
                        ' differs from it.
                        If .BS > 0 Then
                            F_lVal = CShort(Int(.Pretension * 100 / .BS))
                            Me.NumSets.Text = Unit_Integer.SendStrToForm(CObj(iNumGuys), Units_Form, False, False)

                            For iRow As Integer = 0 To iNumGuys - 1
                                With Me.Guys.GuySets(iRow)
                                    dgvGuyWireInfo.Rows.Add()
                                    dgvGuyWireInfo.Rows.Item(iRow).Cells("dgvfSetNo").Value = CStr(iRow + 1)

                                    If .Dia > 0 Then
                                        F_lCurrentVal = CShort(.Pretension * 100 / .BS)
                                    End If

                                    ' CShort turns the difference into a whole number, so any
                                    ' nonzero difference counts.
                                    If Math.Abs(CShort(F_lCurrentVal - F_lVal)) > 0.1 Then
                                        F_lVal = 0
                                    End If
                                End With
                            Next
                        End If
                    End With
                End If

                ' If the row count disagrees with the set count, for instance because the first
                ' set's strength was zero and no rows were added, the grid is emptied and treated
                ' as holding no guys.
                If iNumGuys <> dgvGuyWireInfo.Rows.Count Then iNumGuys = 0 : dgvGuyWireInfo.Rows.Clear()

                For i As Integer = 1 To iNumGuys
                    With Me.Guys.GuySets(i - 1)
                        ' A zero efficiency is defaulted to 0.8 in the working Guys itself, not
                        ' only in the cell.
                        If (.Eff = 0) Then .Eff = 0.8
                        If Not dgvGuyWireInfo.Rows.Count > 0 Then dgvGuyWireInfo.Rows.Add()
                        dgvGuyWireInfo.Rows.Item(i - 1).Cells("dgvfEff").Value = Unit_None3.SendStrToForm(CObj(.Eff), Units_Form, False, False)
                    End With
                Next
                Me.NumSets.Text = Unit_Integer.SendStrToForm(CObj(iNumGuys), Units_Form, False, False)

                ' Populate Dia Values
                Me.dgvfWireDia.Items.Clear()
                Me.dgvfWireDia.Items.Add(CStr(0.1875))  ' 3/16"
                Me.dgvfWireDia.Items.Add(CStr(0.25))
                Me.dgvfWireDia.Items.Add(CStr(0.3125))
                Me.dgvfWireDia.Items.Add(CStr(0.375))
                Me.dgvfWireDia.Items.Add(CStr(0.4375))
                Me.dgvfWireDia.Items.Add(CStr(0.5))
                Me.dgvfWireDia.Items.Add(CStr(0.5625))
                Me.dgvfWireDia.Items.Add(CStr(0.625))
                Me.dgvfWireDia.Items.Add(CStr(0.75))
                Me.dgvfWireDia.Items.Add(CStr(0.875))
                Me.dgvfWireDia.Items.Add(CStr(1))
                Me.dgvfWireDia.Items.Add(CStr(1.125))
                Me.dgvfWireDia.Items.Add(CStr(1.25))
                Me.dgvfWireDia.Items.Add(CStr(1.375))
                Me.dgvfWireDia.Items.Add(CStr(1.5))
                Me.dgvfWireDia.Items.Add(CStr(1.625))
                Me.dgvfWireDia.Items.Add(CStr(1.75))
                Me.dgvfWireDia.Items.Add(CStr(1.875))
                Me.dgvfWireDia.Items.Add(CStr(2))
                Me.dgvfWireDia.Items.Add(CStr(2.125))
                Me.dgvfWireDia.Items.Add(CStr(2.25))
                Me.dgvfWireDia.Items.Add(CStr(2.5))
                Me.dgvfWireDia.Items.Add(CStr(2.75))
                Me.dgvfWireDia.Items.Add(CStr(3))

                ' Populate Wire Types
                Me.dgvfWireType.Items.Clear()
                ' These type names are compared literally elsewhere: USER_STRAND and USER_ROPE
                ' unlock the property cells, and STRAND selects the 24000 modulus.
                Me.dgvfWireType.Items.Add("EXIWRC")
                Me.dgvfWireType.Items.Add("IWRC")
                Me.dgvfWireType.Items.Add("FIBER")
                Me.dgvfWireType.Items.Add("STRAND")
                Me.dgvfWireType.Items.Add("USER_ROPE")
                Me.dgvfWireType.Items.Add("USER_STRAND")

                ' While this flag is 999, NewWireChg returns immediately, so the merges below are
                ' not followed by per-row recalculation.
                LoadFlag = 999
                For i As Integer = 1 To iNumGuys
                    Dim GuyInst As clsGuySet = Me.Guys.GuySets(i - 1)
                    Me.Send_Guy_Info_To_Datagrid(i - 1, GuyInst)

                    If Not (dgvGuyWireInfo.Rows(i - 1).Cells("dgvfWireType").Value Is Nothing) Then
                        ' User-defined types get editable white property cells and catalog types
                        ' get read-only grey ones. NewWireChg applies the same rule after edits.
                        If dgvGuyWireInfo.Rows(i - 1).Cells("dgvfWireType").Value = "USER_STRAND" Or
                        dgvGuyWireInfo.Rows(i - 1).Cells("dgvfWireType").Value = "USER_ROPE" Then
                            dgvGuyWireInfo.Rows(i - 1).Cells("dgvfModOfElas").ReadOnly = False
                            dgvGuyWireInfo.Rows(i - 1).Cells("dgvfArea").ReadOnly = False
                            dgvGuyWireInfo.Rows(i - 1).Cells("dgvfLinWt").ReadOnly = False
                            dgvGuyWireInfo.Rows(i - 1).Cells("dgvfBrStr").ReadOnly = False
                            dgvGuyWireInfo.Rows(i - 1).Cells("dgvfModOfElas").Style.BackColor = Color.White
                            dgvGuyWireInfo.Rows(i - 1).Cells("dgvfArea").Style.BackColor = Color.White
                            dgvGuyWireInfo.Rows(i - 1).Cells("dgvfLinWt").Style.BackColor = Color.White
                            dgvGuyWireInfo.Rows(i - 1).Cells("dgvfBrStr").Style.BackColor = Color.White
                        Else
                            dgvGuyWireInfo.Rows(i - 1).Cells("dgvfModOfElas").ReadOnly = True
                            dgvGuyWireInfo.Rows(i - 1).Cells("dgvfArea").ReadOnly = True
                            dgvGuyWireInfo.Rows(i - 1).Cells("dgvfLinWt").ReadOnly = True
                            dgvGuyWireInfo.Rows(i - 1).Cells("dgvfBrStr").ReadOnly = True
                            dgvGuyWireInfo.Rows(i - 1).Cells("dgvfModOfElas").Style.BackColor = Color.LightGray
                            dgvGuyWireInfo.Rows(i - 1).Cells("dgvfArea").Style.BackColor = Color.LightGray
                            dgvGuyWireInfo.Rows(i - 1).Cells("dgvfLinWt").Style.BackColor = Color.LightGray
                            dgvGuyWireInfo.Rows(i - 1).Cells("dgvfBrStr").Style.BackColor = Color.LightGray
                        End If

                    End If
                Next
                LoadFlag = 0
                strUnitElev = Unit_Elev.UnitStr(Units_Form)
                strUnitForce = Unit_Force_Big.UnitStr(Units_Form)
                strUnitStress = Unit_Stress_Big.UnitStr(Units_Form)
                strUnitWtUni = Unit_WtUni.UnitStr(Units_Form)
                strUnitLen2 = Unit_Len_2.UnitStr(Units_Form)
                ' The column headers carry the unit strings of the current unit system.
                Me.dgvfElev.HeaderText = "Elev (" & strUnitElev & ")"
                Me.dgvfModOfElas.HeaderText = "Mod Of Elas (" & strUnitStress & ")"
                Me.dgvfArea.HeaderText = "Area (" & strUnitLen2 & ")"
                Me.dgvfLinWt.HeaderText = "Lin Wt (" & strUnitWtUni & ")"
                Me.dgvfBrStr.HeaderText = "Break Str (" & strUnitForce & ")"
                Me.dgvfPreten.HeaderText = "Pretension (" & strUnitForce & ")"
                Cursor.Current = Cursors.Default
                ' Checking an option raises its CheckedChanged handler, which sets GuysPerSet and
                ' shows or hides the fourth guy column.
                If Me.Guys.GuysPerSet = 4 Then
                    Me.opt4.Checked = True
                Else
                    Me.opt3.Checked = True
                End If
            End If
            ' NullValue only changes what an empty cell displays. The cell value stays Nothing, so
            ' the row readers still apply their own defaults.
            Me.dgvGuyWireInfo.Columns.Item("dgvfWireDia").DefaultCellStyle.NullValue = "1.00"
            Me.dgvGuyWireInfo.Columns.Item("AdjSize").DefaultCellStyle.NullValue = "2X24"

            ' Demo mode also forces 0.875 into every row's diameter cell, over whatever the merge
            ' wrote.
            If (Demo) Then
                lblDemo.Text = "Demo is limited to only guy wire Dia of 0.875 in, full version has sizes from 3/16 in [4.8] to 3 in [76]."
                dgvGuyWireInfo.Columns.Item("dgvfWireDia").ReadOnly = True
                Dim Wire_Dia_Val As Double = 0.875
                dgvGuyWireInfo.Columns.Item("dgvfWireDia").DefaultCellStyle.NullValue = Wire_Dia_Val.ToString
                If Not Me.Guys Is Nothing Then
                    For iR As Integer = 0 To dgvGuyWireInfo.Rows.Count - 1
                        If Not Me.Guys.GuySets Is Nothing Then
                            With Me.Guys.GuySets(iR)
                                If (Demo) Then
                                    dgvfWireDia.ReadOnly = True
                                    dgvGuyWireInfo.Rows(iR).Cells("dgvfWireDia").Value = Wire_Dia_Val.ToString
                                Else
                                    dgvfWireDia.ReadOnly = False
                                End If
                            End With
                        End If
                    Next
                End If
            Else
                dgvGuyWireInfo.Columns.Item("dgvfWireDia").ReadOnly = False
                lblDemo.Text = ""
            End If
            ' Header formatting
            dgvGuyWireInfo.Columns("dgvfSetNo").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvGuyWireInfo.Columns("dgvfElev").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvGuyWireInfo.Columns("dgvfModOfElas").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvGuyWireInfo.Columns("dgvfArea").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvGuyWireInfo.Columns("dgvfLinWt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvGuyWireInfo.Columns("dgvfBrStr").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvGuyWireInfo.Columns("dgvfPreten").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvGuyWireInfo.Columns("dgvfEff").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvGuyWireInfo.Columns("StackTermination").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvGuyWireInfo.Columns("Adj").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvGuyWireInfo.Columns("EndTermination").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgvGuyWireInfo.Columns("AdjType").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            formLoad = True
            Me.lblElAdj.Text = "All elevations are entered based upon the bottom of stack being at elevation " & Unit_Elev.SendStrToForm(CObj(Elev_Adj), Units_Form, True, False)
            ' The tracker snapshot is taken last, so only the user's later edits mark it dirty. If
            ' IsDataChanged is already True, no tracker is created.
            If IsDataChanged = False Then
                _ControlTracker = New FormControlTracker(Me)
                _ControlTracker.MarkAsClean()
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Checks both grids and, when every check passes, rebuilds Guys from them and stores a clone
    ''' in FormGuys before closing. Each failed check shows a message and returns with the dialog
    ''' still open.
    ''' </summary>
    Private Sub btnOk_Click(eventSender As Object, eventArgs As EventArgs) Handles btnOk.Click


        'Copied  all the code from OkGuyWireInfo Routine
        'in original basic file (Bstack_due) as of 7/31/2013.

        Dim ctr As Integer
        ' With On Error Resume Next, a runtime error in any statement below does not end the
        ' handler; execution continues at the next statement.
        On Error Resume Next

        ' IsOkClick stops the grid handlers from reacting to cell changes made during the checks.
        ' Guys is cleared next, so an early return leaves it cleared until a later OK rebuilds it
        ' from the grids.
        IsOkClick = True

        'Removed the DimErr to Main form, trapping error when invalid values
        'are entered in the form.

        Guys.Clear()

        Dim i As Integer
        Dim j As Integer
        Dim NumGuys As Integer

        ' Every row must hold nonzero numbers in cells 1, 2 and 3. The first row that fails stops
        ' the save.
        For ctr = 0 To dgvGuyWireInfo.Rows.Count - 1
            Dim varVal1 As Boolean
            Dim varVal2 As Boolean
            varVal1 = MecaFunctions.StrVal(dgvGuyWireInfo.Rows(ctr).Cells(1).Value) = 0
            varVal2 = MecaFunctions.StrVal(dgvGuyWireInfo.Rows(ctr).Cells(2).Value) = 0
            If (varVal1 Or varVal2 Or MecaFunctions.StrVal(dgvGuyWireInfo.Rows(ctr).Cells(3).Value) = 0) Then
                MsgBox("Error, Guy wires data needs to be entered before closing the form.")
                Exit Sub
            End If
        Next

        ' Validation for all DM Sets is defined or not.
        Dim itr As Integer
        ' Collects the set numbers 1 to the row count divided by four, removes each one a guy row
        ' uses, and reports the rest without blocking the save. With three sets and rows using 1
        ' and 3, the message reads Deadman number #2 Not Utilized.
        Dim listDmSetNo As New ArrayList
        Dim TempDmSet As Integer
        For itr = 1 To dgvDeadMan.Rows.Count / 4 ' 4 is NoOf rows in deadman grid for each DMSet.
            ' Add Dm Set No.
            listDmSetNo.Add(itr.ToString)
        Next
        TempDmSet = MecaFunctions.StrVal(dgvGuyWireInfo.Rows.Count)
        For iR As Integer = 1 To TempDmSet
            If listDmSetNo.Contains(dgvGuyWireInfo.Rows(iR - 1).Cells("dgvfDeadManSetNo").Value.ToString) Then
                listDmSetNo.Remove(dgvGuyWireInfo.Rows(iR - 1).Cells("dgvfDeadManSetNo").Value.ToString)
            End If
        Next
        If (listDmSetNo.Count > 0) Then
            Dim strDeadman_Not_Used As String = ""
            For iR As Integer = 0 To listDmSetNo.Count - 1
                strDeadman_Not_Used = strDeadman_Not_Used & " #" & listDmSetNo.Item(iR).ToString & ","
            Next
            MessageBox.Show("Deadman number" & strDeadman_Not_Used.Substring(0, strDeadman_Not_Used.Length - 1) & " Not Utilized.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


        If Me.opt3.Checked Then
            Guys.GuysPerSet = 3
        Else
            Guys.GuysPerSet = 4
        End If

        Dim DeckCtr As Short
        DeckCtr = 1

        ' i starts on the first Radius row and advances by four, three here plus the loop step.
        ' Rows i, i+1 and i+2 are one set's radius, elevation and orientation, and only the first
        ' GuysPerSet columns are read.
        For i = 1 To dgvDeadMan.Rows.Count - 1
            Dim TempRadVar As New ArrayList
            Dim TempOrientVar As New ArrayList
            Dim TempElevVar As New ArrayList
            Dim NewDMSet As New clsDMSet

            For j = 1 To Guys.GuysPerSet
                TempRadVar.Add(Unit_Elev.GetValFromForm(CStr(dgvDeadMan.Rows(i).Cells(j).Value), Units_Form, False))
                TempElevVar.Add(Unit_Elev.GetValFromForm(CStr(dgvDeadMan.Rows(i + 1).Cells(j).Value), Units_Form, True))
                TempOrientVar.Add(Unit_Deg.GetValFromForm(CStr(dgvDeadMan.Rows(i + 2).Cells(j).Value), Units_Form, False))
            Next

            NewDMSet.SetAll("", i - 1, TempRadVar, TempElevVar, TempOrientVar)

            Guys.DMSets.Add(NewDMSet)

            DeckCtr = CShort(DeckCtr + 1)
            i = i + 3
        Next


        ' Checked means non-symmetrical, mirroring the inversion applied on load.
        If chkSym.CheckState = System.Windows.Forms.CheckState.Checked Then
            Guys.Symmetrical = False
        Else
            Guys.Symmetrical = True
        End If

        ' VALIDATION FOR DEADMAN ELEVATION TO GUY WIRE ELEVATION
        Dim NUM_OF_GUY_ROWS As Double = 0
        NUM_OF_GUY_ROWS = MecaFunctions.StrVal(dgvGuyWireInfo.Rows.Count)

        ' Elevations must not rise from one row to the next, compared on the displayed text. For
        ' example, 100, 80, 90 fails at 90.
        For r As Integer = 1 To CInt(NUM_OF_GUY_ROWS - 1)
            ' Make sure elevations (from lowest to highest) are in descending order.
            If (MecaFunctions.StrVal(dgvGuyWireInfo.Rows(r).Cells("dgvfElev").Value.ToString) > MecaFunctions.StrVal(dgvGuyWireInfo.Rows(r - 1).Cells("dgvfElev").Value.ToString)) Then
                MsgBox("Error, the guy wires must go from highest to lowest guys")
                Exit Sub
            End If
        Next

        NumGuys = MecaFunctions.StrVal(dgvGuyWireInfo.Rows.Count)
        ' Blank or zero efficiencies are set to 0, which then fails the check. Otherwise the value
        ' rounded to one decimal must be 0.8, 0.9 or 1.0, so 0.82 passes and 0.7 is rejected.
        For iR As Integer = 1 To NumGuys
            If dgvGuyWireInfo.Rows(iR - 1).Cells("dgvfEff").Value = Nothing OrElse dgvGuyWireInfo.Rows(iR - 1).Cells("dgvfEff").Value = 0 Then
                dgvGuyWireInfo.Rows(iR - 1).Cells("dgvfEff").Value = 0
            End If
            If Not (Format(Convert.ToSingle(dgvGuyWireInfo.Rows(iR - 1).Cells("dgvfEff").Value), "0.0") = 0.8 Or Format(Convert.ToSingle(dgvGuyWireInfo.Rows(iR - 1).Cells("dgvfEff").Value), "0.0") = 0.9 Or Format(Convert.ToSingle(dgvGuyWireInfo.Rows(iR - 1).Cells("dgvfEff").Value), "0.0") = 1.0) Then
                MsgBox("Please enter a value for the Guy Wire Efficiency.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Input Error")
                Exit Sub
            End If
        Next

        ' Demo_Check runs before the rows are read, so demo diameters are the ones saved.
        Demo_Check()


        ' Each row becomes a new set. A row that had a set at the same position in FormGuys takes
        ' over its guy lug, whose elevation and diameter are updated from the row.
        For iR As Integer = 1 To NumGuys
            Dim GuyInst As New clsGuySet
            GuyInst = Get_Guy_Info_From_Datagrid(iR - 1)

            If FormGuys.GuySets.Count >= iR Then

                ' Update GuyLugDetail value
                Me.UpdateGuyLugDetailsValue(iR, GuyInst)

            End If
            ' Sets are added in row order, so GuySets index i corresponds to grid row i.
            Guys.GuySets.Add(GuyInst)
        Next

        ' A save with guys but no deadman sets is refused here, after Guys has already been
        ' refilled.
        If (Guys.NumDM() = 0 And Guys.NumGuys > 0) Then
            MsgBox("Error, no deadman information was entered.  Please click on the 'Deadman Menu' button at the bottom of this page to enter the deadman information.")
            Exit Sub
        End If
        ' add/remove deadman
        If Me.opt3.Checked Then
            ' GuysPerSet is set again from opt3, so the saved value follows the radio buttons
            ' whatever their handlers last set.
            Guys.GuysPerSet = 3
        Else
            Guys.GuysPerSet = 4
        End If


        ' FormGuys becomes the value LaunchForm returns to the caller.
        FormGuys = Me.Guys.Clone
        ' AndAlso keeps _ControlTracker from being used when IsDataChanged was already True and no
        ' tracker was created.
        If Not IsDataChanged AndAlso _ControlTracker.IsDirty Then
            IsDataChanged = True
        End If
        Me.Close()
    End Sub

    ' Update GuyLugDetail Value
    Private Sub UpdateGuyLugDetailsValue(index As Integer, GuyInst As clsGuySet)

        ' index is 1-based, as btnOk_Click passes it. The new set takes the guy lug of FormGuys'
        ' set at the same position, and that FormGuys lug gets the new elevation and wire
        ' diameter. When FormGuys has fewer sets, nothing changes.
        If FormGuys.GuySets.Count >= index Then ' IF Guysets Collection has number of guysets greater than or equal to index

            GuyInst.GuyLug = FormGuys.GuySets.Item(index - 1).GuyLug
            FormGuys.GuySets(index - 1).GuyLug.Elevation = GuyInst.Elev ' elevation changes
            FormGuys.GuySets(index - 1).GuyLug.GuyWireDia = GuyInst.Dia
        End If

    End Sub

    ''' <summary>
    ''' Keeps the guy lug of each current set, clears Guys, then adds one blank set per grid row
    ''' carrying a clone of the lug at the same position. It needs at least as many saved lugs as
    ''' grid rows. With no saved lugs, Guys is left cleared.
    ''' </summary>
    Private Sub ClearGuyWire()
        Dim GuyLugDetailsTemp As New clsGuyLugDetail_Collection()
        Try
            For Each GuySetTemp As clsGuySet In Me.Guys.GuySets
                GuyLugDetailsTemp.Add(GuySetTemp.GuyLug)
            Next
            Me.Guys.Clear()
            If GuyLugDetailsTemp.Count > 0 Then
                For i As Integer = 0 To dgvGuyWireInfo.Rows.Count - 1 Step 1
                    Dim GuySetTemp As New clsGuySet()
                    GuySetTemp.GuyLug = GuyLugDetailsTemp.Item(i).Clone

                    Me.Guys.GuySets.Add(GuySetTemp)

                Next
            End If


        Catch ex As Exception
            Throw ex

        End Try
    End Sub

    ''' <summary>
    ''' Reapplies the wire-type rules to one row. The row is read back as a clsGuySet, the optional
    ''' overrides are applied, and the property cells are locked for catalog types or unlocked for
    ''' user types. Catalog types then get elevation reset to 70 percent of Elev_Max, pretension to
    ''' 6 percent of BS, and the modulus, before an optional merge back. The merge keeps filled
    ''' cells, so these resets reach the grid only where the matching cells are empty.
    ''' </summary>
    Private Sub NewWireChg(ByRef Index As Short, _
                           Optional ByVal Override_Dia As Double = 0, _
                           Optional ByVal Override_Type As String = "NONE", _
                           Optional ByVal SendInfoToGrid As Boolean = True)
        Try
            ' Returns without effect while frmGuyWire_Load is filling the grid.
            If LoadFlag = 999 Then Exit Sub

            Dim GuyInst As clsGuySet = Get_Guy_Info_From_Datagrid(Index)

            Demo_Check()

            With GuyInst
                ' A blank type, or one of 0, is treated as EXIWRC.
                If .Type_Guy = Nothing Or .Type_Guy = "0" Then
                    .Type_Guy = "EXIWRC"
                End If
                ' An Override_Dia of 0 and an Override_Type of NONE mean no override.
                If Override_Dia > 0 Then .Dia = Override_Dia
                If Not Override_Type = "NONE" Then .Type_Guy = Override_Type
                If .Type_Guy = "USER_STRAND" Or .Type_Guy = "USER_ROPE" Then
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfModOfElas").ReadOnly = False
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfArea").ReadOnly = False
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfLinWt").ReadOnly = False
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfBrStr").ReadOnly = False
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfModOfElas").Style.BackColor = Color.White
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfArea").Style.BackColor = Color.White
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfLinWt").Style.BackColor = Color.White
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfBrStr").Style.BackColor = Color.White
                    ' User types stop here, so their typed properties are not recalculated and
                    ' nothing is merged back.
                    Exit Sub
                Else
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfModOfElas").ReadOnly = True
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfArea").ReadOnly = True
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfLinWt").ReadOnly = True
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfBrStr").ReadOnly = True
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfModOfElas").Style.BackColor = Color.LightGray
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfArea").Style.BackColor = Color.LightGray
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfLinWt").Style.BackColor = Color.LightGray
                    dgvGuyWireInfo.Rows(Index).Cells("dgvfBrStr").Style.BackColor = Color.LightGray
                End If
                ' For example, Elev_Max 100 and BS 40000 give 70 and 2400.
                .Elev = Elev_Max * 0.7
                .Pretension = .BS * 0.06

                If .Eff = 0 Then .Eff = 0.8

                ' The modulus is 24000 for STRAND and 13500 for every other catalog type.
                If .Type_Guy = "STRAND" Then
                    .Modulus = 24000 ' Changed from 30000 to 24000
                Else
                    .Modulus = 13500
                End If


                Demo_Check()

                If SendInfoToGrid Then Send_Guy_Info_To_Datagrid(Index, GuyInst)

            End With

            ' A completed call clears IsOkClick, which an OK attempt that returned early leaves
            ' set.
            IsOkClick = False
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub dgvGuyWireInfo_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgvGuyWireInfo.EditingControlShowing

    End Sub

    ''' <summary>
    ''' Acts only when the current cell is in column 3 of the row held in IndexDgvGuyWire. Val of
    ''' the text gives the override diameter, and blank text gives 0, which means no override.
    ''' </summary>
    Private Sub cbxWireDia_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            If Me.dgvGuyWireInfo.CurrentCell.ColumnIndex = 3 Then
                If Me.dgvGuyWireInfo.CurrentRow.Index = IndexDgvGuyWire Then
                    Dim ChngVal As Double = Val(cbxWireDia.Text)

                    NewWireChg(IndexDgvGuyWire, ChngVal, , True)
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Same as the diameter handler but for column 4, passing the selected text as the override
    ''' type.
    ''' </summary>
    Private Sub cbxWireType_SelectedIndexChanged(sender As Object, e As EventArgs)
        Try
            If Me.dgvGuyWireInfo.CurrentCell.ColumnIndex = 4 Then
                If Me.dgvGuyWireInfo.CurrentRow.Index = IndexDgvGuyWire Then
                    NewWireChg(IndexDgvGuyWire, , cbxWireType.Text, True)
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Appends one four-row deadman block numbered after the existing ones, so eight rows give set
    ''' 3, and adds that number to the guy rows' deadman choices.
    ''' </summary>
    Private Sub btnAddDeadman_Click(sender As Object, e As EventArgs) Handles btnAddDeadman.Click
        Try
            ctrDeadMan = (dgvDeadMan.Rows.Count / 4) + 1 ' Find Total DeadMan Addedd (Sets)

            Dim iRow As Integer = dgvDeadMan.Rows.Add("", "", "", "", "") ' Deadman row count

            Dim dgvDeadManDefaultCellStyle As New DataGridViewCellStyle
            dgvDeadManDefaultCellStyle.BackColor = Color.Silver
            dgvDeadManDefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)

            dgvDeadMan.Rows(iRow).Cells(0).Value = "Deadman Set #" & ctrDeadMan.ToString
            dgvDeadMan.Rows(iRow).DefaultCellStyle = dgvDeadManDefaultCellStyle
            dgvfDeadManSetNo.Items.Add(ctrDeadMan.ToString)

            'Adding blank array
            Dim RadiusVar(5) As String
            RadiusVar(0) = "Radius"
            Dim ElevationVar(5) As String
            ElevationVar(0) = "Elevation"
            Dim OrientationVar(5) As String
            OrientationVar(0) = "Orientation (Deg)"

            ' A second or later set starts from the previous set's values with the radius halved,
            ' so 70 becomes 35; the first set starts at zero. For new set n, rows ((n-1)*4)-3 to
            ' ((n-1)*4)-1 are the previous set's radius, elevation and orientation.
            For iColumn As Integer = 1 To 4
                'Values alocated from previous deadman value
                ' Condition if previous deadman does not exist.
                If (ctrDeadMan > 1) Then
                    RadiusVar(iColumn) = Val(dgvDeadMan.Rows(((ctrDeadMan - 1) * 4) - 3).Cells(iColumn).Value) / 2
                    ElevationVar(iColumn) = CStr(dgvDeadMan.Rows(((ctrDeadMan - 1) * 4) - 2).Cells(iColumn).Value)
                    OrientationVar(iColumn) = CStr(dgvDeadMan.Rows(((ctrDeadMan - 1) * 4) - 1).Cells(iColumn).Value)
                Else
                    RadiusVar(iColumn) = CStr(0)
                    ElevationVar(iColumn) = CStr(0)
                    OrientationVar(iColumn) = CStr(0)
                End If
            Next

            dgvDeadMan.Rows.Add(RadiusVar)
            dgvDeadMan.Rows.Add(ElevationVar)
            dgvDeadMan.Rows.Add(OrientationVar)
            ' The standard-values click that follows rewrites radius, elevation and orientation in
            ' every set, including the values copied above.
            btnStandardValues.PerformClick()
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub dgvGuyWireInfo_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvGuyWireInfo.RowsAdded
        Try
            ' Formload variable is true when form load executed. 
            ' If Guywire row added after form load then Set No is auto filled based upon the row.
            If formLoad Then
                ' The new row's set number is the row count after the add, such as 3 for a third
                ' row.
                ctrNumGuys = (MecaFunctions.StrVal(dgvGuyWireInfo.Rows.Count)) ' Find Total Guy Wires Added
                dgvGuyWireInfo.Rows(e.RowIndex).Cells(0).Value = ctrNumGuys
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub



    ''' <summary>
    ''' Clicking a set's header row selects its four rows, which is the exact selection
    ''' btnDeleteDeadman_Click requires.
    ''' </summary>
    Private Sub dgvDeadMan_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDeadMan.CellClick
        Try
            If e.RowIndex Mod 4 = 0 Then ' Selects the Radius Elevation and Orientation row too.
                dgvDeadMan.Rows.Item(e.RowIndex).Selected = True
                dgvDeadMan.Rows.Item(e.RowIndex + 1).Selected = True
                dgvDeadMan.Rows.Item(e.RowIndex + 2).Selected = True
                dgvDeadMan.Rows.Item(e.RowIndex + 3).Selected = True
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one selected four-row deadman block, renumbers the later sets and shifts the guy
    ''' rows' deadman numbers to match.
    ''' </summary>
    Private Sub btnDeleteDeadman_Click(sender As Object, e As EventArgs) Handles btnDeleteDeadman.Click
        Try
            If dgvDeadMan.SelectedRows.Count = 4 Then
                Dim RowSelect As String ' When we delete the selected deadman.
                Dim startIndex As Integer 'This index helps us to rename the no of deadman when one of the deadman set is deleted.
                Dim RowDelId As Integer
                ' The set number is the text after # in the first cell of SelectedRows item 3.
                ' Split throws if that cell has no #, and the error is shown.
                RowSelect = dgvDeadMan.SelectedRows.Item(3).Cells(0).Value.ToString.Split("#"c)(1)
                startIndex = CInt(RowSelect)
                RowDelId = startIndex
                Dim DeadmanStartIndex As Integer = dgvDeadMan.SelectedRows.Item(0).Index + 1 'Rename the no of deadman.
                ' Starting one row after SelectedRows item 0, every fourth row is relabelled with
                ' consecutive numbers beginning at the deleted set's number. Deleting set 2 of 3
                ' relabels set 3 as #2.
                For i As Integer = DeadmanStartIndex To dgvDeadMan.Rows.Count - 1
                    dgvDeadMan.Rows.Item(i).Cells(0).Value = "Deadman Set #" & startIndex.ToString
                    i = i + 3
                    startIndex = startIndex + 1
                Next
                Dim SelectedDeadmanRows As DataGridViewSelectedRowCollection = dgvDeadMan.SelectedRows
                For iSel As Integer = 0 To 3
                    dgvDeadMan.Rows.Remove(SelectedDeadmanRows(iSel))
                Next

                If (dgvDeadMan.Rows.Count / 4) > 0 Then
                    ' Guy rows on sets above 1 whose number is at least the deleted one move down
                    ' by one. After deleting set 2, rows on 2 show 1 and rows on 3 show 2, while
                    ' rows on 1 stay. With no sets left, every deadman cell is cleared.
                    For Each row As DataGridViewRow In dgvGuyWireInfo.Rows
                        If row.Cells("dgvfDeadManSetNo").Value = 1 Then
                        ElseIf row.Cells("dgvfDeadManSetNo").Value >= RowDelId Then
                            row.Cells("dgvfDeadManSetNo").Value = (CInt(row.Cells("dgvfDeadManSetNo").Value) - 1).ToString
                        End If

                    Next
                Else
                    For Each row As DataGridViewRow In dgvGuyWireInfo.Rows
                        row.Cells("dgvfDeadManSetNo").Value = Nothing
                    Next
                End If

                ' The highest number is removed from the choices, such as 3 when three sets become
                ' two.
                dgvfDeadManSetNo.Items.Remove(((dgvDeadMan.Rows.Count / 4) + 1).ToString)
                ctrDeadMan = (dgvDeadMan.Rows.Count / 4)

                MessageBox.Show("Deadman group deleted successfully.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Please select a deadman group to delete.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    Private Sub DeleteDeadmanToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteDeadmanToolStripMenuItem.Click
        Try
            btnDeleteDeadman_Click(sender, e)
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected guy rows. Unlike btnDeleteGuyWires_Click, it neither renumbers set
    ''' numbers nor touches GuySetClone.
    ''' </summary>
    Private Sub DeleteGuyWireToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteGuyWireToolStripMenuItem.Click
        Try
            If dgvGuyWireInfo.SelectedRows.Count > 0 Then
                Dim SelectedGuyRows As DataGridViewSelectedRowCollection = dgvGuyWireInfo.SelectedRows
                For iSel As Integer = 0 To dgvGuyWireInfo.SelectedRows.Count - 1
                    dgvGuyWireInfo.Rows.Remove(SelectedGuyRows(iSel))
                Next
                MessageBox.Show("Guy wire(s) deleted successfully.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Please select a guy wire to delete.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Checked means non-symmetrical, so deadman guy columns 2 to 4 become editable. Unchecked
    ''' locks them, and dgvDeadMan_CellEndEdit copies column 1 across instead.
    ''' </summary>
    Private Sub chkSym_CheckedChanged(sender As Object, e As EventArgs) Handles chkSym.CheckedChanged
        Try
            If Not SkipChg Then
                If chkSym.Checked Then
                    Me.dgvfGuy2.ReadOnly = False
                    Me.dgvfGuy3.ReadOnly = False
                    Me.dgvfGuy4.ReadOnly = False
                Else
                    Me.dgvfGuy2.ReadOnly = True
                    Me.dgvfGuy3.ReadOnly = True
                    Me.dgvfGuy4.ReadOnly = True
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Rewrites every deadman set with radius 70 percent of Elev_Max, elevation 2 plus Elev_Adj,
    ''' and evenly spaced orientations. Elev_Max 100 and Elev_Adj 0 give radius 70 and elevation 2.
    ''' SkipChg keeps the symmetry reset at the end from running chkSym_CheckedChanged.
    ''' </summary>
    Private Sub btnStandardValues_Click(sender As Object, e As EventArgs) Handles btnStandardValues.Click
        Try
            Dim i As Integer
            SkipChg = True
            Dim TempDeckDist As Single
            Dim TempElev As Single
            Dim DeckCtr As Short

            TempDeckDist = 0.7 * Elev_Max 'distance from bottom of stack to guy(if no lower guy)
            TempElev = 2 + Elev_Adj 'stack elevation entry is at elev 2 unless elevadj<>0

            DeckCtr = 1
            ' Uses the same four-row stepping as btnOk_Click: i is each Radius row, i+1 its
            ' Elevation row and i+2 its Orientation row.
            For i = 1 To dgvDeadMan.Rows.Count - 1
                For j As Integer = 1 To 4
                    dgvDeadMan.Rows.Item(i).Cells(j).Value = Unit_Len_Big.SendStrToForm(TempDeckDist, Units_Form, False, False)
                    dgvDeadMan.Rows.Item(i + 1).Cells(j).Value = Unit_Elev.SendStrToForm(TempElev, Units_Form, False, False)
                    'If guys per set is 3 set orientation accordingly

                    If Not Guys Is Nothing Then
                        ' Three guys per set get 0, 120 and 240 degrees, with the fourth column
                        ' zeroed; four guys get 0, 90, 180 and 270. When Guys is Nothing, the
                        ' orientations are left untouched.
                        If Guys.GuysPerSet = 3 Then
                            'NumGuys Is 3
                            Select Case j
                                Case 1
                                    dgvDeadMan.Rows.Item(i + 2).Cells(j).Value = "0"
                                Case 2
                                    dgvDeadMan.Rows.Item(i + 2).Cells(j).Value = "120"
                                Case 3
                                    dgvDeadMan.Rows.Item(i + 2).Cells(j).Value = "240"
                                Case 4
                                    dgvDeadMan.Rows.Item(i).Cells(j).Value = "0"
                                    dgvDeadMan.Rows.Item(i + 1).Cells(j).Value = "0"
                                    dgvDeadMan.Rows.Item(i + 2).Cells(j).Value = "0"
                            End Select
                        Else
                            'NumGuys Is 4
                            Select Case j
                                Case 1
                                    dgvDeadMan.Rows.Item(i + 2).Cells(j).Value = "0"
                                Case 2
                                    dgvDeadMan.Rows.Item(i + 2).Cells(j).Value = "90"
                                Case 3
                                    dgvDeadMan.Rows.Item(i + 2).Cells(j).Value = "180"
                                Case 4
                                    dgvDeadMan.Rows.Item(i + 2).Cells(j).Value = "270"
                            End Select
                        End If
                    End If
                Next
                DeckCtr = CShort(DeckCtr + 1)
                i = i + 3
            Next
            ' Leaves symmetry on, so later edits in column 1 spread across the whole set.
            chkSym.CheckState = CheckState.Unchecked
            SkipChg = False
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Three-guy sets hide and lock the fourth guy column. btnOk_Click reads opt3 again when
    ''' saving.
    ''' </summary>
    Private Sub opt3_CheckedChanged(sender As Object, e As EventArgs) Handles opt3.CheckedChanged
        Guys.GuysPerSet = 3
        dgvfGuy4.ReadOnly = True
        dgvfGuy4.Visible = False
    End Sub

    Private Sub opt4_CheckedChanged(sender As Object, e As EventArgs) Handles opt4.CheckedChanged
        Guys.GuysPerSet = 4
        dgvfGuy4.ReadOnly = False
        dgvfGuy4.Visible = True
    End Sub
    ''' <summary>
    ''' With symmetry on (box unchecked), an edit in guy column 1 is copied across all four columns.
    ''' Orientation rows, whose index plus one is a multiple of four, get the entry plus 120 per
    ''' column, so 10 gives 10, 130, 250 and 370. Other rows get the formatted entry in every
    ''' column.
    ''' </summary>
    Private Sub dgvDeadMan_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDeadMan.CellEndEdit
        Try
            If chkSym.Checked = False Then
                If e.ColumnIndex = 1 Then
                    Dim iCol As Integer
                    Dim dVal1 As String = CStr(dgvDeadMan.Rows(e.RowIndex).Cells(1).Value)

                    For iCol = 1 To 4
                        If Not ((e.RowIndex + 1) / 4 = Int((e.RowIndex + 1) / 4)) Then
                            dgvDeadMan.Rows(e.RowIndex).Cells(iCol).Value = FmtStr(CSng(Val(dVal1)), 3, 4)
                        Else
                            dgvDeadMan.Rows(e.RowIndex).Cells(iCol).Value = CStr(dVal1) + (120 * (iCol - 1))

                        End If

                    Next
                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a row and fills it as a new EXIWRC wire of diameter 1, or 0.875 in demo mode. Only the
    ''' diameter and type reach NewWireChg, as overrides; DM_Num and Eff set on the temporary set
    ''' are not passed, so the row takes Get_Guy_Info_From_Datagrid's defaults. IsNew is raised
    ''' around the call so the merged set is appended to GuySetClone.
    ''' </summary>
    Private Sub btnInsertGuyWires_Click(sender As Object, e As EventArgs) Handles btnInsertGuyWires.Click
        Try
            Dim iRow As Integer = dgvGuyWireInfo.Rows.Add()
            IsNew = True

            With New clsGuySet
                .DM_Num = 1

                If Demo = True Then
                    .Dia = 0.875
                Else
                    .Dia = 1
                End If

                .Type_Guy = "EXIWRC"
                .Eff = 0.8

                NewWireChg(iRow, .Dia, .Type_Guy, True)

            End With
            IsNew = False
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Removes the selected rows, then renumbers the remaining rows' set numbers from 1.
    ''' </summary>
    Private Sub btnDeleteGuyWires_Click(sender As Object, e As EventArgs) Handles btnDeleteGuyWires.Click
        Try

            If dgvGuyWireInfo.SelectedRows.Count > 0 Then
                Dim SelectedGuyRows As DataGridViewSelectedRowCollection = dgvGuyWireInfo.SelectedRows
                Dim iRow As Integer
                For iRow = 0 To dgvGuyWireInfo.SelectedRows.Count - 1
                    dgvGuyWireInfo.Rows.Remove(SelectedGuyRows(iRow))
                    GuySetClone.RemoveAt(iRow)
                Next
                For iRow = 0 To (dgvGuyWireInfo.Rows.Count - 1)
                    ' Set numbers are written as the text 1 to n in the current row order.
                    dgvGuyWireInfo.Rows(iRow).Cells("dgvfSetNo").Value = (iRow + 1).ToString
                Next
                MessageBox.Show("Guy wire(s) deleted successfully.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Please select a guy wire to delete.", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Committing at once makes a combo box pick raise CellValueChanged immediately rather than
    ''' when the cell loses focus.
    ''' </summary>
    Private Sub dgvGuyWireInfo_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles dgvGuyWireInfo.CurrentCellDirtyStateChanged
        Try
            If dgvGuyWireInfo.IsCurrentCellDirty Then
                dgvGuyWireInfo.CommitEdit(DataGridViewDataErrorContexts.Commit)
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Reacts to user edits made after loading and before OK. Edits in columns 2 to 4 refresh the
    ''' row's hardware defaults, catalog wire properties and cell locking; an edit in column 12
    ''' guards the shackle choice.
    ''' </summary>
    Private Sub dgvGuyWireInfo_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvGuyWireInfo.CellValueChanged

        Try
            If (formLoad = True AndAlso Not IsOkClick) Then
                If e.RowIndex >= 0 Then 'Valid Row Index
                    Dim GuyInst As New clsGuySet  'Becomes the GuySet Object

                    Dim TempGuyWire As Short
                    Dim DoneGuy As Boolean
                    DoneGuy = False

                    If e.ColumnIndex = 2 Or _
                       e.ColumnIndex = 3 Or _
                       e.ColumnIndex = 4 Then
                        ' some universal changes
                        If e.ColumnIndex = 3 Or e.ColumnIndex = 4 Then
                            ' Wire dia and type
                            If Not dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfWireType").Value Is Nothing Then
                                ' Strand types get a turnbuckle with a Spelter end and DeMEff 1.0;
                                ' every other type gets rope clips and DeMEff 0.8.
                                If dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfWireType").Value.Trim.ToLower.Equals("User_Strand".Trim.ToLower) _
                                Or dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfWireType").Value.Trim.ToLower.Equals("Strand".Trim.ToLower) Then
                                    ' Turnbuckle: a jaw-to-jaw combination that has no swivel
                                    dgvGuyWireInfo.Rows(e.RowIndex).Cells("Adj").Value = "Turnbuckle"
                                    dgvGuyWireInfo.Rows(e.RowIndex).Cells("EndTermination").Value = "Spelter"
                                    dgvGuyWireInfo.Rows(e.RowIndex).Cells("AdjType").Value = "Jaw-Jaw"

                                    Dim cellAdjSize As New DataGridViewComboBoxCell
                                    cellAdjSize.DataSource = Nothing
                                    cellAdjSize.Value = Nothing
                                    ' The AdjSize cell is replaced with a list built for the Adj
                                    ' value just written.
                                    Dim TempAdjSize As ArrayList = GetAdjSizeDataSource(dgvGuyWireInfo.Rows(e.RowIndex).Cells("Adj").Value)

                                    For i As Integer = 0 To TempAdjSize.Count - 1
                                        cellAdjSize.Items.Add(TempAdjSize(i))
                                    Next
                                    dgvGuyWireInfo.CurrentRow.Cells("AdjSize") = cellAdjSize
                                    If dgvGuyWireInfo.CurrentRow.Cells.Count > dgvGuyWireInfo.ColumnCount Then dgvGuyWireInfo.CurrentRow.Cells.RemoveAt(AdjSize.Index + 1)

                                    If Not String.IsNullOrEmpty(dgvGuyWireInfo.Rows(e.RowIndex).Cells("Adj").Value) Then
                                        If (dgvGuyWireInfo.Rows(e.RowIndex).Cells("Adj").Value.Trim.ToLower.Equals("Take Up".Trim.ToLower)) Then
                                            dgvGuyWireInfo.Rows(e.RowIndex).Cells("AdjSize").Value = "96"
                                        Else
                                            Dim TurnbuckleInst As New clsTurnbuckle
                                            Dim TurnbuckleSize As String = TurnbuckleInst.CalculateAdjSize(
                                                                Convert.ToDouble(dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfBrStr").Value.ToString),
                                                                Guys.Settings, ASD)
                                            If Not TurnbuckleSize Is Nothing Then
                                                If Not String.IsNullOrEmpty(TurnbuckleSize.Trim) Then _
                                                dgvGuyWireInfo.Rows(e.RowIndex).Cells("AdjSize").Value = TurnbuckleSize
                                            End If
                                        End If
                                    End If


                                    dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value = "1.0"
                                    ' When StkEff and DeMEff both read 0, the overall efficiency
                                    ' is left editable. Otherwise it is locked and set to the
                                    ' smaller of the two, so 1.0 and 0.8 give 0.8.
                                    If Not dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value Is Nothing AndAlso _
                                       Not dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value Is Nothing Then
                                        If (dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value.ToString.Trim.Equals("0") AndAlso _
                                        dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value.ToString.Trim.Equals("0")) Then
                                            dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfEff").ReadOnly = False
                                            dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfEff").Style.BackColor = Color.White
                                        Else
                                            dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfEff").ReadOnly = True
                                            dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfEff").Style.BackColor = Color.LightGray
                                            If (dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value > 0 AndAlso
                                                dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value > 0) Then
                                                If (dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value = dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value) Then
                                                    dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfEff").Value = dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value
                                                ElseIf (dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value < dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value) Then
                                                    dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfEff").Value = dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value
                                                ElseIf (dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value > dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value) Then
                                                    dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfEff").Value = dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value
                                                End If
                                            End If
                                        End If
                                    End If

                                Else
                                    ' Rope Clips: bridle depends upon drilled clips, stacking, spelter to bend back, etc. 
                                    dgvGuyWireInfo.Rows(e.RowIndex).Cells("Adj").Value = "Turnbuckle"
                                    dgvGuyWireInfo.Rows(e.RowIndex).Cells("EndTermination").Value = "Rope Clips"
                                    dgvGuyWireInfo.Rows(e.RowIndex).Cells("AdjType").Value = "Jaw-Jaw"
                                    dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value = "0.8"
                                    If (dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value > 0 AndAlso
                                            dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value > 0) Then
                                        If (dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value = dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value) Then
                                            dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfEff").Value = dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value
                                        ElseIf (dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value < dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value) Then
                                            dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfEff").Value = dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value
                                        ElseIf (dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value > dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value) Then
                                            dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfEff").Value = dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value
                                        End If
                                    End If

                                End If
                            End If
                        End If
                        ' User types skip the recalculation but still pass through NewWireChg,
                        ' which unlocks their property cells. Column 2 edits skip the hardware
                        ' block above and come straight here.
                        If (Not dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfWireType").Value Is Nothing) Then
                            If dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfWireType").Value.ToString.Equals("USER_STRAND") Then
                                DoneGuy = True
                            End If
                            If dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfWireType").Value.ToString.Equals("USER_ROPE") Then
                                DoneGuy = True
                            End If

                            If Not DoneGuy Then
                                GuyInst.Type_Guy = dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfWireType").Value
                                GuyInst.Dia = CDbl(dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfWireDia").Value)

                                If GuyInst.Dia > 0 Then
                                    If Not GuyInst.Type_Guy Is Nothing Then
                                        If Not GuyInst.Type_Guy = "USER_STRAND" Then
                                            If Not GuyInst.Type_Guy = "USER_ROPE" Then
                                                ' GetWtAreaBS runs on a fresh set holding only the
                                                ' type and diameter. Area, breaking strength and
                                                ' weight are then written in form units.
                                                GuyInst.GetWtAreaBS()

                                                dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfArea").Value = MecaUnits.Unit_Len_2.SendStrToForm(CObj(GuyInst.Area), Units_Form, False, False)
                                                dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfBrStr").Value = MecaUnits.Unit_Force_Big.SendStrToForm(CObj(GuyInst.BS), Units_Form, False, False)
                                                dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfLinWt").Value = MecaUnits.Unit_WtUni.SendStrToForm(CObj(GuyInst.Wt), Units_Form, False, False)
                                                ' Set default value of pretension if the units were changed to metric.
                                                GuyInst.Pretension = MecaUnits.Unit_Force_Big.SendStrToForm(0.06 * dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfBrStr").Value, Units_Form, False, False)
                                                ' The pretension is 6 percent of the breaking
                                                ' strength as shown in the cell, so 50 gives 3.
                                                dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfPreten").Value = GuyInst.Pretension
                                                ' IWRC, EXIWRC and FIBER show the fresh set's
                                                ' modulus, while STRAND and SS_STRAND show 24000.
                                                Select Case GuyInst.Type_Guy
                                                    Case Is = "IWRC", "EXIWRC", "FIBER"
                                                        dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfModOfElas").Value = MecaUnits.Unit_Stress_Big.SendStrToForm(Val(GuyInst.Modulus), Units_Form, False, False)
                                                    Case Is = "STRAND", "SS_STRAND"
                                                        dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfModOfElas").Value = MecaUnits.Unit_Stress_Big.SendStrToForm(24000, Units_Form, False, False)
                                                End Select
                                            End If
                                        End If
                                    End If
                                End If

                            End If

                            TempGuyWire = e.RowIndex
                            ' Called without a merge, only to apply the locking rules for the
                            ' row's type.
                            NewWireChg(TempGuyWire, , "NONE", False)
                        End If

                    ElseIf e.ColumnIndex = 12 Then ' Stack Termination Column
                        ' Rope Clips with an N/A shackle is refused, and the shackle is reset to
                        ' G-213/S-213 25. formLoad is lowered around that write so this handler
                        ' ignores it.
                        If (Not dgvGuyWireInfo.Rows(e.RowIndex).Cells("StackTermination").Value Is Nothing) Then
                            If (dgvGuyWireInfo.Rows(e.RowIndex).Cells("StackTermination").Value.ToString.Trim.ToLower.Equals("Rope Clips".Trim.ToLower)) Then
                                If (dgvGuyWireInfo.Rows(e.RowIndex).Cells("ShackleSize").Value.ToString.Trim.ToLower.Equals("N/A".Trim.ToLower)) Then
                                    MessageBox.Show("You can not select this option, please select proper size", "BribeLor", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                    formLoad = False
                                    dgvGuyWireInfo.Rows(e.RowIndex).Cells("ShackleSize").Value = "G-213/S-213 25"
                                    formLoad = True
                                End If
                            End If
                        End If
                    End If


                End If
            End If
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Handles clicks made after loading and before OK, by column. Column 13 sizes the shackle, 14
    ''' and 20 open the connection help forms, 19 sizes the turnbuckle, and 1 re-merges the row.
    ''' After a click in any column of a data row, the overall efficiency is re-derived from StkEff
    ''' and DeMEff.
    ''' </summary>
    Private Sub dgvGuyWireInfo_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvGuyWireInfo.CellClick
        Try
            Dim sltTurnbuckleFlag As Boolean = False
            If (formLoad = True AndAlso Not IsOkClick) Then
                If e.RowIndex < 0 Then Exit Sub
                If e.ColumnIndex = 13 Then
                    If (Not dgvGuyWireInfo.Rows(e.RowIndex).Cells("StackTermination").Value Is Nothing) Then
                        If (dgvGuyWireInfo.Rows(e.RowIndex).Cells("StackTermination").Value.ToString.Trim.ToLower.Equals("Rope Clips".Trim.ToLower)) Then
                            ' The shackle size comes from clsShackle.CalculateShackleSize using
                            ' the row's breaking strength. A blank result leaves the cell as it
                            ' is.
                            Dim ShackleInst As New clsShackle
                            Dim ShackleSize As String = ShackleInst.CalculateShackleSize(
                                                        Convert.ToDouble(dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfBrStr").Value.ToString),
                                                        "",
                                                        ASD)
                            If Not ShackleSize Is Nothing Then
                                If Not String.IsNullOrEmpty(ShackleSize.Trim) Then _
                                dgvGuyWireInfo.Rows(e.RowIndex).Cells("ShackleSize").Value = ShackleSize
                            End If
                        End If
                    End If
                End If
                ' Condition to populate the column values before executing the Stack config form.
                If e.ColumnIndex = 14 Then
                    ' Populate the previously entered column values for guy wire info before executing the Stack Config Form
                    Dim GuyWireIndex As Int16 = dgvGuyWireInfo.CurrentRow.Index
                    Me.GWIndex = GuyWireIndex

                    Dim StkConnHelp As New frmStkConnHelp
                    With StkConnHelp

                        ' The stack help form works on GuySetClone at GWIndex. A returned
                        ' termination of None leaves the row unchanged, while Spelter forces N/A
                        ' into a locked shackle cell.
                        .LaunchForm(GuySetClone, Elev_Max, Elev_Min, Elev_Adj, Units_Form, Me.GWIndex)


                        If Not .HardInst.GuyTerm Is Nothing Then

                            If Not .HardInst.GuyTerm.Equals("None") Then
                                dgvGuyWireInfo.Rows(e.RowIndex).Cells("StackTermination").Value = .HardInst.GuyTerm
                                ' StkEff takes the help form's efficiency, which the efficiency
                                ' rule at the end of this handler then uses.
                                dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value = .Eff
                                If (.HardInst.GuyTerm.Trim.ToLower.Equals("Spelter".Trim.ToLower)) Then
                                    dgvGuyWireInfo.Rows(e.RowIndex).Cells("ShackleSize").ReadOnly = True
                                    dgvGuyWireInfo.Rows(e.RowIndex).Cells("ShackleSize").Value = "N/A"
                                Else
                                    dgvGuyWireInfo.Rows(e.RowIndex).Cells("ShackleSize").ReadOnly = False
                                    dgvGuyWireInfo.Rows(e.RowIndex).Cells("ShackleSize").Value = "G-213/S-213 25"
                                End If


                            Else
                            End If
                        End If
                    End With
                End If
                ' Auto size the turnbuckle
                If e.ColumnIndex = 19 Then

                    If Not dgvGuyWireInfo.Rows(e.RowIndex).Cells("Adj").Value Is Nothing Then
                        If (dgvGuyWireInfo.Rows(e.RowIndex).Cells("Adj").Value.ToString.Trim.ToLower.Equals("Turnbuckle".Trim.ToLower)) Then
                            Dim TurnbuckleInst As New clsTurnbuckle
                            Dim TurnbuckleSize As String = TurnbuckleInst.CalculateAdjSize(
                                                                Convert.ToDouble(dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfBrStr").Value.ToString),
                                                                Guys.Settings, ASD)
                            ' Isturnbuckle, read after sizing, decides whether the message below
                            ' is shown.
                            sltTurnbuckleFlag = TurnbuckleInst.Isturnbuckle
                            If Not TurnbuckleSize Is Nothing Then
                                If Not String.IsNullOrEmpty(TurnbuckleSize.Trim) Then _
                                    dgvGuyWireInfo.Rows(e.RowIndex).Cells("AdjSize").Value = TurnbuckleSize
                            End If
                        End If
                    End If

                    If sltTurnbuckleFlag = True Then
                        Dim msg As String = "The maximum calculated cable load is greater than any of the working " &
                        "capacities for turnbuckles found in the database." & ChrW(&HA0) & " " &
                        "The size has been set to the largest size 2.75x24; however, even this turnbuckle working load " &
                        "is less than what is required to meet the maximum cable load." & ChrW(&HA0) & " " &
                        "Recommend changing from a turnbuckle to a take-up, since take-up's have capacities that " &
                        "are as strong as the cables to which they are attached."
                        MessageBox.Show(msg, ValretroProjectName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If


                End If

                If e.ColumnIndex = 20 Then

                    Dim GuyWireIndex As Int16 = dgvGuyWireInfo.CurrentRow.Index
                    Me.GWIndex = GuyWireIndex
                    Dim GuyWireTypeLocal As String = ""
                    If Not dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfWireType").Value Is Nothing Then
                        GuyWireTypeLocal = dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfWireType").Value
                    End If
                    Dim GuyInstTemp As New clsGuySet
                    GuyInstTemp = Get_Guy_Info_From_Datagrid(e.RowIndex)
                    ' Each column-20 click appends another copy of the row's set to Guys.GuySets.
                    Guys.GuySets.Add(GuyInstTemp)
                    Dim DeadManConnHelp As New frmDdmConnHelp
                    With DeadManConnHelp
                        .LaunchForm(GuySetClone, Units_Form, GWIndex, GuyWireTypeLocal)

                        If Not .HardInst Is Nothing Then
                            If Not .HardInst.EndTerm.Equals("None") Then 'options are Opti_Rope, Three, Six, Spool
                                dgvGuyWireInfo.Rows(e.RowIndex).Cells("Adj").Value = .HardInst.Adj
                                dgvGuyWireInfo.Rows(e.RowIndex).Cells("EndTermination").Value = .HardInst.EndTerm
                                dgvGuyWireInfo.Rows(e.RowIndex).Cells("AdjType").Value = .HardInst.AdjType
                                ' The AdjSize cell is replaced with one bound to the help form's
                                ' CommonItemList before the chosen size is written into it.
                                Dim newDeadman As New DataGridViewComboBoxCell
                                newDeadman.DataSource = Nothing
                                newDeadman.Value = Nothing
                                newDeadman.DataSource = .CommonItemList
                                dgvGuyWireInfo.CurrentRow.Cells("AdjSize") = newDeadman
                                If dgvGuyWireInfo.CurrentRow.Cells.Count > dgvGuyWireInfo.ColumnCount Then dgvGuyWireInfo.CurrentRow.Cells.RemoveAt(AdjSize.Index + 1)
                                dgvGuyWireInfo.Rows(e.RowIndex).Cells("AdjSize").Value = .HardInst.AdjSize
                                dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value = .Eff
                            Else
                            End If
                        End If
                    End With
                End If
                ' The same efficiency rule as in CellValueChanged, applied on every click in a
                ' data row.
                If Not dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value Is Nothing AndAlso _
                        Not dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value Is Nothing Then
                    If (dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value.ToString.Trim.Equals("0") AndAlso _
                        dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value.ToString.Trim.Equals("0")) Then
                        dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfEff").ReadOnly = False
                        dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfEff").Style.BackColor = Color.White
                    Else
                        dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfEff").ReadOnly = True
                        dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfEff").Style.BackColor = Color.LightGray
                        If (dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value > 0 AndAlso
                            dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value > 0) Then
                            If (dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value = dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value) Then
                                dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfEff").Value = dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value
                            ElseIf (dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value < dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value) Then
                                dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfEff").Value = dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value
                            ElseIf (dgvGuyWireInfo.Rows(e.RowIndex).Cells("StkEff").Value > dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value) Then
                                dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfEff").Value = dgvGuyWireInfo.Rows(e.RowIndex).Cells("DeMEff").Value
                            End If
                        End If
                    End If
                End If
                If e.ColumnIndex = 1 Then ' Elevation Column
                    If Not dgvGuyWireInfo.Rows(e.RowIndex).Cells("dgvfElev").Value Is Nothing Then
                        ' Needs a GuySetClone entry for the row. The merge then replaces that
                        ' entry with the row's values.
                        Send_Guy_Info_To_Datagrid(e.RowIndex, GuySetClone.Item(e.RowIndex))
                    End If
                End If
            End If

        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Suppresses DataGridView data errors, such as a combo value missing from its item list,
    ''' instead of raising them.
    ''' </summary>
    Private Sub dgvGuyWireInfo_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dgvGuyWireInfo.DataError
        e.ThrowException = False
    End Sub

    ''' <summary>
    ''' The settings form gets Guys.Settings, which the turnbuckle sizing calls in this form also
    ''' read.
    ''' </summary>
    Private Sub btnSettings_Click(sender As Object, e As EventArgs) Handles btnSettings.Click
        Try
            Dim SettingsInst As New frmSettingGrid
            With SettingsInst
                .LaunchForm(Guys.Settings, Elev_Max, Elev_Min, Elev_Adj, Units_Form)
            End With
        Catch ex As Exception
            frmCustomMessage.ShowCustomMessage(ex, ex.Message, ValretroProjectName, Me)
        End Try
    End Sub


    Private Sub dgvGuyWireInfo_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvGuyWireInfo.CellContentClick

    End Sub


End Class
