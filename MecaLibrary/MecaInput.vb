Namespace MecaLibrary

    ''' <summary>
    ''' The inputs of a design code, described once and shown in a DataGridView (one row per
    ''' input: parameter, description, value in the units chosen, unit label), read back in
    ''' the units they are kept in and printed in the report.
    ''' </summary>
    Public Module MecaInput

        ''' <summary>
        ''' One input. Units are the units the value is kept in (METRIC, ENGLISH or NONE);
        ''' Display_Units, when given, are the units it is always shown in. InputType is DOUBLE,
        ''' SINGLE, INTEGER, STRING, TITLE, BUTTON, CHECKBOX or DROPDOWN.
        ''' </summary>
        Public Class clsUserInput
            Public Name As String = ""
            Public Var_Name As String = ""
            Public Desc As String = ""
            Public Value As Object
            Public Units As String = "ENGLISH"
            Public Display_Units As String = ""
            Public UnitType As MecaUnits.clsUnit
            Public InputType As String = "DOUBLE"
            Public Helpstring As String = ""
            Public Datatype As String = ""
            Public Allowedvalues As String = ""
            Public Options As New ArrayList
            Public Is_ReadOnly As Boolean = False
            ''' <summary>The units the value was last shown in on a grid.</summary>
            Public Grid_Units As String = "ENGLISH"

            ''' <summary>The key the input is found by: Var_Name when given, else Name.</summary>
            Public Function Key() As String
                If Var_Name <> "" Then Return Var_Name
                Return Name
            End Function

            Public Function GetParameter() As String
                Return Key()
            End Function

            Public Function GetDescription() As String
                If Desc <> "" Then Return Desc
                If Var_Name <> "" Then Return Name
                Return ""
            End Function

            Public Function GetToolTip() As String
                Return Helpstring
            End Function

            Public Function GetEntryType() As String
                Return InputType
            End Function

            Public Function GetDropDownList() As ArrayList
                Return Options
            End Function

            ''' <summary>The units the value is shown in when the grid shows Units.</summary>
            Public Function Shown_Units(ByVal Units As String) As String
                If Display_Units <> "" Then Return Display_Units
                Return Units
            End Function

            ''' <summary>Unit label of the value shown in Units.</summary>
            Public Function GetUnits(ByVal Units As String) As String
                Select Case InputType
                    Case "DOUBLE", "SINGLE", "INTEGER"
                        Return Unit_Label(0.0, UnitType, Shown_Units(Units))
                    Case Else
                        Return ""
                End Select
            End Function

            ''' <summary>The value for the grid cell: text in Units for numbers, a Boolean for a check box.</summary>
            Public Function SendStrToDGV(ByVal Units As String) As Object
                Grid_Units = Shown_Units(Units)
                Select Case InputType
                    Case "DOUBLE", "SINGLE", "INTEGER"
                        If Value Is Nothing OrElse Not IsNumeric(Value) Then Return If(Value, "").ToString
                        If UnitType Is Nothing Then Return CDbl(Value).ToString(Globalization.CultureInfo.InvariantCulture)
                        Return UnitType.SendStrToForm(To_English(CDbl(Value), UnitType, Units_Kept), Display_Units_Of(Shown_Units(Units)))
                    Case "CHECKBOX"
                        If Value Is Nothing Then Return False
                        Return CBool(Value)
                    Case Else
                        Return If(Value, "").ToString
                End Select
            End Function

            ''' <summary>
            ''' Takes the value from the grid cell's content (shown in the units it was last sent
            ''' to the grid in) and returns it in the units the input keeps it in (those it was
            ''' added with, e.g. mph for a speed added as ENGLISH whatever the grid shows).
            ''' </summary>
            Public Function GetFromDGV(ByVal CellValue As Object, ByVal Units As String) As Object
                Select Case InputType
                    Case "DOUBLE", "SINGLE", "INTEGER"
                        Dim Txt As String = If(CellValue, "").ToString
                        Dim Eng As Double
                        If UnitType Is Nothing Then
                            Eng = Val(Txt)
                        Else
                            Eng = UnitType.GetValFromForm(Txt, Display_Units_Of(Grid_Units))
                        End If
                        Dim v As Double = From_English(Eng, UnitType, Units_Kept)
                        If InputType = "INTEGER" Then v = Math.Round(v)
                        Value = v
                        Return v
                    Case "CHECKBOX"
                        If CellValue Is Nothing OrElse IsDBNull(CellValue) Then
                            Value = False
                        Else
                            Value = CBool(CellValue)
                        End If
                    Case Else
                        Value = If(CellValue, "").ToString
                End Select
                Return Value
            End Function

            Private Function Units_Kept() As String
                If Units Is Nothing Then Return "ENGLISH"
                Return Units
            End Function

            Private Shared Function Display_Units_Of(ByVal Units As String) As String
                Return MecaRTB.Display_Units(Units, Units)
            End Function
        End Class

        Public Class clsUserInputCollection
            Inherits CollectionBase

            Private ReadOnly CellTitleBack As Color = Color.LightGreen
            Private ReadOnly CellTitleFore As Color = Color.Red

            Default Public ReadOnly Property Item(ByVal index As Integer) As clsUserInput
                Get
                    Return CType(List.Item(index), clsUserInput)
                End Get
            End Property

            ''' <summary>
            ''' Adds an input: Name, Desc, Value kept in Units with its unit object Unittype,
            ''' InputType (DOUBLE, INTEGER, STRING, TITLE, BUTTON...), Helpstring (the tool tip),
            ''' Datatype, Allowedvalues (for a button, the name of the editor it opens) and
            ''' Display_Units, the units the value is always shown in. Var_Name, when given, is
            ''' the key the input is read back by, Name then being its description. Rslt, Type,
            ''' ElementID and Desc_New are other names of Value, Unittype, InputType and Desc.
            ''' </summary>
            Public Sub Add(Optional ByVal Name As String = "", Optional ByVal Desc As String = "", Optional ByVal Value As Object = Nothing,
                           Optional ByVal Units As String = "ENGLISH", Optional ByVal Unittype As MecaUnits.clsUnit = Nothing,
                           Optional ByVal InputType As String = "", Optional ByVal Helpstring As String = "",
                           Optional ByVal Datatype As String = "", Optional ByVal Allowedvalues As String = "",
                           Optional ByVal Display_Units As String = Nothing, Optional ByVal Is_ReadOnly As Boolean = False,
                           Optional ByVal Desc_New As String = "", Optional ByVal Type As MecaUnits.clsUnit = Nothing,
                           Optional ByVal ElementID As String = "", Optional ByVal Var_Name As String = "",
                           Optional ByVal Rslt As Object = Nothing)
                Dim u As New clsUserInput
                u.Name = If(Name, "")
                u.Var_Name = If(Var_Name, "")
                u.Desc = If(Desc, "")
                If u.Desc = "" Then u.Desc = If(Desc_New, "")
                u.Value = If(Value, Rslt)
                u.Units = If(Units, "ENGLISH")
                u.UnitType = If(Unittype, Type)
                If InputType Is Nothing OrElse InputType.Trim = "" Then InputType = ElementID
                If InputType Is Nothing OrElse InputType.Trim = "" Then InputType = "DOUBLE"
                u.InputType = InputType.Trim.ToUpper
                u.Helpstring = If(Helpstring, "")
                u.Datatype = If(Datatype, "")
                u.Allowedvalues = If(Allowedvalues, "")
                u.Display_Units = If(Display_Units, "")
                u.Is_ReadOnly = Is_ReadOnly
                List.Add(u)
            End Sub

            ''' <summary>Adds a drop-down input whose value Rslt is one of Options; Message is its tool tip.</summary>
            Public Sub AddDropDown(ByVal Name As String, ByVal Desc As String, ByVal Rslt As Object, ByVal Options As ArrayList,
                                   Optional ByVal Message As String = "", Optional ByVal Units As String = "NONE",
                                   Optional ByVal Datatype As String = "", Optional ByVal Allowedvalues As String = "")
                Dim u As New clsUserInput
                u.Name = If(Name, "")
                u.Desc = If(Desc, "")
                u.Value = If(Rslt, "").ToString
                If Options IsNot Nothing Then u.Options = Options
                u.Helpstring = If(Message, "")
                u.Units = If(Units, "NONE")
                u.InputType = "DROPDOWN"
                u.Datatype = If(Datatype, "")
                u.Allowedvalues = If(Allowedvalues, "")
                List.Add(u)
            End Sub

            Public Sub AddCheckbox(ByVal Name As String, ByVal Desc As String, ByVal Value As Boolean, Optional ByVal Helpstring As String = "",
                                   Optional ByVal Datatype As String = "", Optional ByVal Allowedvalues As String = "")
                Dim u As New clsUserInput
                u.Name = If(Name, "")
                u.Desc = If(Desc, "")
                u.Value = Value
                u.Units = "NONE"
                u.InputType = "CHECKBOX"
                u.Helpstring = If(Helpstring, "")
                u.Datatype = If(Datatype, "")
                u.Allowedvalues = If(Allowedvalues, "")
                List.Add(u)
            End Sub

            ''' <summary>Index of the input with key (or name) Name, or -1.</summary>
            Public Function IndexOf(ByVal Name As String) As Integer
                If Name Is Nothing Then Return -1
                For i As Integer = 0 To List.Count - 1
                    If Item(i).Key = Name Then Return i
                Next
                For i As Integer = 0 To List.Count - 1
                    If Item(i).Name = Name Then Return i
                Next
                Return -1
            End Function

            ''' <summary>
            ''' Clears the grid and builds its four columns: 0 Parameter, 1 Description, 2 Value
            ''' (the only one the user edits), 3 Units, with the given widths in pixels.
            ''' </summary>
            Public Sub Datagrid_Initialize(ByVal dgv As DataGridView, Optional ByVal Width_Param As Integer = 70, Optional ByVal Width_Desc As Integer = 250, Optional ByVal Width_Value As Integer = 110, Optional ByVal Width_Units As Integer = 50)
                With dgv
                    .Rows.Clear()
                    .Columns.Clear()
                    .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                    .EditMode = DataGridViewEditMode.EditOnEnter
                    .AllowUserToAddRows = False
                    Dim Names As String() = {"Parameter", "Description", "Value", "Units"}
                    Dim Widths As Integer() = {Width_Param, Width_Desc, Width_Value, Width_Units}
                    For c As Integer = 0 To 3
                        Dim n As Integer = .Columns.Add(Names(c), Names(c))
                        .Columns(n).Width = Widths(c)
                        .Columns(n).SortMode = DataGridViewColumnSortMode.NotSortable
                        .Columns(n).HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                        .Columns(n).DefaultCellStyle.BackColor = Color.White
                        If c = 2 Then
                            .Columns(n).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                            .Columns(n).DefaultCellStyle.ForeColor = Color.Blue
                            .Columns(n).ReadOnly = False
                        Else
                            .Columns(n).DefaultCellStyle.Alignment = If(c = 3, DataGridViewContentAlignment.MiddleCenter, DataGridViewContentAlignment.MiddleLeft)
                            .Columns(n).DefaultCellStyle.ForeColor = Color.Black
                            .Columns(n).ReadOnly = True
                        End If
                    Next
                End With
            End Sub

            ''' <summary>
            ''' Mono's cell-collection setter inserts the new cell before the old one instead of
            ''' replacing it; the old cell, now after it, is dropped so the row keeps one cell a column.
            ''' </summary>
            Private Shared Sub ReplacedCellFix(ByVal Row As DataGridViewRow, ByVal Index As Integer)
                If Row.Cells.Count > Row.DataGridView.ColumnCount Then Row.Cells.Remove(Row.Cells(Index + 1))
            End Sub

            ''' <summary>
            ''' Fills the grid with one row per input, row i showing input i: values in Units,
            ''' drop-downs as combo cells, check boxes as check cells, buttons as button cells and
            ''' titles as coloured rows. Show_ToolTips puts the help text on the row's cells;
            ''' Read_Only makes the values read only.
            ''' </summary>
            Public Sub Datagrid_Load(ByVal dgv As DataGridView, ByVal Units As String, Optional ByVal Show_ToolTips As Boolean = True, Optional ByVal Read_Only As Boolean = False)
                dgv.Rows.Clear()
                dgv.AllowUserToAddRows = False
                For i As Integer = 0 To List.Count - 1
                    Dim u As clsUserInput = Item(i)
                    Dim r As Integer = dgv.Rows.Add()
                    Dim Row As DataGridViewRow = dgv.Rows(r)
                    Select Case u.InputType
                        Case "TITLE"
                            Row.Cells(1).Value = If(u.Desc <> "", u.Desc, u.Name)
                            Row.DefaultCellStyle.BackColor = CellTitleBack
                            Row.DefaultCellStyle.ForeColor = CellTitleFore
                        Case "BUTTON"
                            Row.Cells(0).Value = u.GetParameter
                            Dim b As New DataGridViewButtonCell
                            Row.Cells(1) = b
                            ReplacedCellFix(Row, 1)
                            Row.Cells(1).Value = If(u.GetDescription <> "", u.GetDescription, u.GetParameter)
                        Case "CHECKBOX"
                            Row.Cells(0).Value = u.GetParameter
                            Row.Cells(1).Value = u.GetDescription
                            Row.Cells(2) = New DataGridViewCheckBoxCell
                            ReplacedCellFix(Row, 2)
                            Row.Cells(2).Value = u.SendStrToDGV(Units)
                        Case "DROPDOWN"
                            Row.Cells(0).Value = u.GetParameter
                            Row.Cells(1).Value = u.GetDescription
                            If u.Options.Count > 0 Then
                                Dim cb As New DataGridViewComboBoxCell
                                For Each o As Object In u.Options
                                    cb.Items.Add(If(o, "").ToString)
                                Next
                                Dim v As String = u.SendStrToDGV(Units).ToString
                                If Not cb.Items.Contains(v) Then cb.Items.Add(v)
                                cb.Value = v
                                Row.Cells(2) = cb
                                ReplacedCellFix(Row, 2)
                            End If
                            Row.Cells(2).Value = u.SendStrToDGV(Units)
                        Case Else
                            Row.Cells(0).Value = u.GetParameter
                            Row.Cells(1).Value = u.GetDescription
                            Row.Cells(2).Value = u.SendStrToDGV(Units)
                            Row.Cells(3).Value = u.GetUnits(Units)
                    End Select
                    If Show_ToolTips Then
                        For c As Integer = 0 To Row.Cells.Count - 1
                            Row.Cells(c).ToolTipText = u.GetToolTip
                        Next
                    End If
                    Row.Cells(0).ReadOnly = True
                    Row.Cells(1).ReadOnly = u.InputType <> "BUTTON"
                    Row.Cells(2).ReadOnly = Read_Only OrElse u.Is_ReadOnly OrElse u.InputType = "TITLE" OrElse u.InputType = "BUTTON"
                    Row.Cells(3).ReadOnly = True
                Next
                dgv.Refresh()
            End Sub

            ''' <summary>
            ''' Reads the value of input Name (or Var_Name) from its row of dgv, shown there in
            ''' Units, and returns it in the units the input keeps it in: a Double for numbers, a
            ''' Boolean for a check box, else the text. The input keeps the value read. A name with no
            ''' input gives Nothing: callers read back rows that are built only for some choices.
            ''' </summary>
            Public Function GetValFromDGV(Optional ByVal Name As String = "", Optional ByVal Units As String = "ENGLISH", Optional ByVal dgv As DataGridView = Nothing, Optional ByVal Var_Name As String = "") As Object
                Dim i As Integer = IndexOf(If(String.IsNullOrEmpty(Var_Name), Name, Var_Name))
                If i < 0 Then Return Nothing
                Dim u As clsUserInput = Item(i)
                If dgv Is Nothing OrElse i >= dgv.Rows.Count Then Return u.Value
                dgv.EndEdit()
                If Units Is Nothing OrElse Units.Trim = "" Then Units = u.Units
                Return u.GetFromDGV(dgv.Rows(i).Cells(2).Value, Units)
            End Function

            ''' <summary>Sets input Name to Value, in the units the input keeps it in, and shows it in its row of dgv.</summary>
            Public Sub SetValToDGV(ByVal Name As String, ByVal Value As Object, ByVal Units As String, ByVal dgv As DataGridView)
                Dim i As Integer = IndexOf(Name)
                If i < 0 Then Throw New ArgumentException("No input named '" & Name & "'.")
                Dim u As clsUserInput = Item(i)
                Select Case u.InputType
                    Case "DOUBLE", "SINGLE", "INTEGER"
                        If Value IsNot Nothing AndAlso IsNumeric(Value) AndAlso Not TypeOf Value Is String Then
                            u.Value = CDbl(Value)
                        Else
                            u.Value = Value
                        End If
                    Case Else
                        u.Value = Value
                End Select
                If dgv IsNot Nothing AndAlso i < dgv.Rows.Count Then
                    dgv.Rows(i).Cells(2).Value = u.SendStrToDGV(u.Grid_Units)
                End If
            End Sub

            ''' <summary>
            ''' The inputs as report lines in Units, each parameter name indented by Indent
            ''' spaces. Show_Titles adds the title rows as text lines, Show_Help the help text
            ''' under each input; Title, when not blank, is printed first.
            ''' </summary>
            Public Function Output(ByVal Units As String, Optional ByVal Indent As Integer = 0, Optional ByVal Show_Titles As Boolean = True, Optional ByVal Show_Help As Boolean = False, Optional ByVal Title As String = "") As MecaOutput.clsOutput_Collection
                Dim Out As New MecaOutput.clsOutput_Collection
                Dim Pad As String = Space(Math.Max(0, Indent))
                If Title IsNot Nothing AndAlso Title.Trim <> "" Then Out.AddLine(Pad & Title, Nothing, HorizontalAlignment.Left, 12, FontStyle.Bold)
                For Each u As clsUserInput In List
                    Select Case u.InputType
                        Case "TITLE"
                            If Show_Titles Then Out.AddLine(Pad & If(u.Desc <> "", u.Desc, u.Name), Nothing, HorizontalAlignment.Left, 12, FontStyle.Bold)
                            Continue For
                        Case "BUTTON"
                            Continue For
                        Case "DOUBLE", "SINGLE", "INTEGER"
                            If u.Value IsNot Nothing AndAlso IsNumeric(u.Value) Then
                                Out.Add(Pad & u.GetParameter, u.GetDescription, CDbl(u.Value), u.Units, u.UnitType, u.Shown_Units(Units))
                            Else
                                Out.Add(Pad & u.GetParameter, u.GetDescription, If(u.Value, "").ToString, "NONE", MecaUnits.Unit_String)
                            End If
                        Case "CHECKBOX"
                            Out.Add(Pad & u.GetParameter, u.GetDescription, If(u.Value IsNot Nothing AndAlso CBool(u.Value), "Yes", "No"), "NONE", MecaUnits.Unit_String)
                        Case Else
                            Out.Add(Pad & u.GetParameter, u.GetDescription, If(u.Value, "").ToString, "NONE", MecaUnits.Unit_String)
                    End Select
                    If Show_Help AndAlso u.Helpstring.Trim <> "" Then
                        For Each Part As String In u.Helpstring.Replace(vbCrLf, vbLf).Split(ChrW(10))
                            Out.AddLine(Pad & "      " & Part)
                        Next
                    End If
                Next
                Return Out
            End Function
        End Class

    End Module

End Namespace
