Namespace MecaLibrary
Partial Public Module MecaFunctions

    ''' <summary>Set by the output window: the report is shown as rich text (else as HTML).</summary>
    Public IsRTB As Boolean

    ''' <summary>Set by the output window: the report is a wind report.</summary>
    Public IsValretroWind As Boolean

    ''' <summary>The date a newer version was last offered, or Nothing when it never was.</summary>
    Public ValretroNewUpdateVersion As Date

    Private _FileName As String = ""

    ''' <summary>
    ''' Linear interpolation: VarOut goes from X1 to X2 as VarIn goes from Y1 to Y2, e.g.
    ''' Interpolate(1.2, Fa, 1.1, 0.75, Ss, 1) gives Fa = 1.16 for Ss = 0.85. Outside Y1..Y2 the line
    ''' is extended. With Y1 = Y2 VarOut is X1.
    ''' </summary>
    Public Sub Interpolate(ByVal X1 As Double, ByRef VarOut As Double, ByVal X2 As Double,
                           ByVal Y1 As Double, ByVal VarIn As Double, ByVal Y2 As Double)
        If Y2 = Y1 Then
            VarOut = X1
        Else
            VarOut = X1 + (X2 - X1) * (VarIn - Y1) / (Y2 - Y1)
        End If
    End Sub

    ''' <summary>
    ''' Linear interpolation as a function: Y1 at X1 and Y2 at X2, the value at X, e.g.
    ''' InterpolateFunc(4, 2, 0.5, 0.75, 1.0) gives 3. Outside X1..X2 the line is extended.
    ''' </summary>
    Public Function InterpolateFunc(ByVal Y1 As Double, ByVal Y2 As Double, ByVal X1 As Double,
                                    ByVal X As Double, ByVal X2 As Double) As Double
        If X2 = X1 Then Return Y1
        Return Y1 + (Y2 - Y1) * (X - X1) / (X2 - X1)
    End Function

    ''' <summary>Whether two elevations (in feet) are the same within a tenth of an inch.</summary>
    Public Function ElevMatch(ByVal Elev1 As Double, ByVal Elev2 As Double) As Boolean
        Return Math.Abs(Elev1 - Elev2) < 0.1 / 12.0
    End Function

    ''' <summary>The texts joined into one, a line each.</summary>
    Public Function MultiLine(ByVal ParamArray Lines() As String) As String
        Return String.Join(vbCrLf, Lines)
    End Function

    Public Function DegToRad(ByVal Deg As Double) As Double
        Return Deg * Math.PI / 180.0
    End Function

    Public Function RadToDeg(ByVal Rad As Double) As Double
        Return Rad * 180.0 / Math.PI
    End Function

    ''' <summary>The vector (X, Y, Z), e.g. the direction of a load.</summary>
    Public Function Direction_Vector(ByVal X As Double, ByVal Y As Double, ByVal Z As Double) As Bluebit.MatrixLibrary.Vector
        Dim V As New Bluebit.MatrixLibrary.Vector(3)
        V.Item(0) = X
        V.Item(1) = Y
        V.Item(2) = Z
        Return V
    End Function

    ''' <summary>The number at the start of the text, as Val reads it ("45 deg" gives 45).</summary>
    Public Function StrVal(ByVal Text As String) As Double
        Return Val(Text & "")
    End Function

    ''' <summary>The text of a boolean in a report: "Yes" or "No".</summary>
    Public Function Boolean_To_String(ByVal Value As Boolean) As String
        Return If(Value, "Yes", "No")
    End Function

    ''' <summary>Whether the first text holds the second, in any case ("Single" holds "SINGLE").</summary>
    Public Function MatchStr(ByVal Text As String, ByVal Find As String) As Boolean
        Return InStr(1, Text & "", Find & "", CompareMethod.Text) > 0
    End Function

    ''' <summary>Whether the first text holds the second, in any case.</summary>
    Public Function MatchString(ByVal Text As String, ByVal Find As String) As Boolean
        Return MatchStr(Text, Find)
    End Function

    Public Function Maxvalue(ByVal ParamArray Values() As Double) As Double
        Return Values.Max()
    End Function

    Public Function MaxVal(ByVal A As Double, ByVal B As Double) As Double
        Return Math.Max(A, B)
    End Function

    Public Function MinVal(ByVal A As Double, ByVal B As Double) As Double
        Return Math.Min(A, B)
    End Function

    ' Two list items are the same when both are numbers of equal value, or otherwise equal.
    Private Function SameItem(ByVal A As Object, ByVal B As Object) As Boolean
        If A Is Nothing OrElse B Is Nothing Then Return A Is B
        If (TypeOf A Is String) = (TypeOf B Is String) AndAlso IsNumeric(A) AndAlso IsNumeric(B) Then Return CDbl(A) = CDbl(B)
        Return A.Equals(B)
    End Function

    ''' <summary>The index of the first item equal to Item, or -1.</summary>
    Public Function Arraylist_Find_Index(ByVal List As ArrayList, ByVal Item As Object) As Integer
        For i As Integer = 0 To List.Count - 1
            If SameItem(List(i), Item) Then Return i
        Next
        Return -1
    End Function

    Public Function Arraylist_Found_Elem(ByVal List As ArrayList, ByVal Item As Object) As Boolean
        Return Arraylist_Find_Index(List, Item) >= 0
    End Function

    ''' <summary>Adds Item to the list unless the list already holds it.</summary>
    Public Sub Arraylist_Add_Unique_Object(ByVal List As ArrayList, ByVal Item As Object)
        If Arraylist_Find_Index(List, Item) < 0 Then List.Add(Item)
    End Sub

    ''' <summary>Adds each item of Source to List unless List already holds it.</summary>
    Public Sub Arraylist_Add_Unique_AL(ByVal List As ArrayList, ByVal Source As ArrayList)
        If Source Is Nothing Then Exit Sub
        For Each Item As Object In Source
            Arraylist_Add_Unique_Object(List, Item)
        Next
    End Sub

    Public Function Arraylist_Summation(ByVal List As ArrayList) As Double
        Dim Sum As Double = 0.0
        For Each Item As Object In List
            Sum += CDbl(Item)
        Next
        Return Sum
    End Function

    ''' <summary>The largest item, or the largest in size (sign dropped) when Absolute is set.</summary>
    Public Function Arraylist_Max(ByVal List As ArrayList, ByVal Absolute As Boolean) As Double
        Dim Max As Double = Double.MinValue
        For Each Item As Object In List
            Dim D As Double = CDbl(Item)
            If Absolute Then D = Math.Abs(D)
            If D > Max Then Max = D
        Next
        Return Max
    End Function

    Public Function Arraylist_Min(ByVal List As ArrayList) As Double
        Dim Min As Double = Double.MaxValue
        For Each Item As Object In List
            If CDbl(Item) < Min Then Min = CDbl(Item)
        Next
        Return Min
    End Function

    Public Sub Arraylist_Sort_Ascending(ByVal List As ArrayList)
        List.Sort()
    End Sub

    ''' <summary>A new list of every item times Factor.</summary>
    Public Function Arraylist_Factor(ByVal List As ArrayList, ByVal Factor As Double) As ArrayList
        Dim Result As New ArrayList
        For Each Item As Object In List
            Result.Add(CDbl(Item) * Factor)
        Next
        Return Result
    End Function

    ''' <summary>A list of Count items, each Value.</summary>
    Public Function Arraylist_Create(ByVal Value As Object, ByVal Count As Integer) As ArrayList
        Dim Result As New ArrayList
        For i As Integer = 1 To Count
            Result.Add(Value)
        Next
        Return Result
    End Function

    ''' <summary>Makes the list NumRows long: cut at the end, or filled up with Value.</summary>
    Public Sub ArrayList_SetNumRows(ByVal List As ArrayList, ByVal NumRows As Integer, ByVal Value As Object)
        If List.Count > NumRows Then List.RemoveRange(NumRows, List.Count - NumRows)
        Do While List.Count < NumRows
            List.Add(Value)
        Loop
    End Sub

    ''' <summary>The items whose value is not ZeroValue (the empty places of a list of elevations).</summary>
    Public Function ArrayListElevNonZero(ByVal List As ArrayList, ByVal ZeroValue As Double) As ArrayList
        Dim Result As New ArrayList
        For Each Item As Object In List
            If Val(Item & "") <> ZeroValue Then Result.Add(Item)
        Next
        Return Result
    End Function

    ''' <summary>The first N values of the array, each times factor plus offset.</summary>
    Public Function ArrayToArrayList(ByVal Values() As Double, ByVal N As Integer, ByVal factor As Double, ByVal offset As Double) As ArrayList
        Dim Result As New ArrayList
        For i As Integer = 0 To Math.Min(N, Values.Length) - 1
            Result.Add(Values(i) * factor + offset)
        Next
        Return Result
    End Function

    ''' <summary>The text cut into pieces of at most Length characters, e.g. for a long path.</summary>
    Public Function Split_Into_Arraylist(ByVal Text As String, ByVal Length As Integer) As ArrayList
        Dim Result As New ArrayList
        Dim S As String = Text & ""
        For i As Integer = 0 To S.Length - 1 Step Length
            Result.Add(S.Substring(i, Math.Min(Length, S.Length - i)))
        Next
        Return Result
    End Function

    ''' <summary>The items of the list as text, a line each.</summary>
    Public Function Arraylist_to_String(ByVal List As ArrayList) As String
        Dim Lines As New List(Of String)
        For Each Item As Object In List
            Lines.Add(Item & "")
        Next
        Return String.Join(vbCrLf, Lines)
    End Function

    ''' <summary>
    ''' The Y value at X of the table of points (Xs, Ys), in either order: between two points it is
    ''' interpolated, or with Stepped it is the value of the upper point; beyond the ends it is the
    ''' end value.
    ''' </summary>
    Public Function ArrayList_Lookup(ByVal Xs As ArrayList, ByVal Ys As ArrayList, ByVal X As Double,
                                     Optional ByVal Stepped As Boolean = False) As Double
        Dim Idx As Integer() = Enumerable.Range(0, Xs.Count).OrderBy(Function(i) CDbl(Xs(i))).ToArray()
        If Idx.Length = 0 Then Return 0.0
        If X <= CDbl(Xs(Idx(0))) Then Return CDbl(Ys(Idx(0)))
        For k As Integer = 1 To Idx.Length - 1
            Dim Xb As Double = CDbl(Xs(Idx(k - 1)))
            Dim Xt As Double = CDbl(Xs(Idx(k)))
            If X <= Xt Then
                If Stepped Then Return CDbl(Ys(Idx(k)))
                Return InterpolateFunc(CDbl(Ys(Idx(k - 1))), CDbl(Ys(Idx(k))), Xb, X, Xt)
            End If
        Next
        Return CDbl(Ys(Idx(Idx.Length - 1)))
    End Function

    ''' <summary>Column Col of the matrix as a list, each value times Factor.</summary>
    Public Function MatColtoAList(ByVal Mat As Bluebit.MatrixLibrary.Matrix, ByVal Col As Integer,
                                  Optional ByVal Factor As Double = 1.0) As ArrayList
        Dim Result As New ArrayList
        For i As Integer = 0 To Mat.Rows - 1
            Result.Add(Mat.Item(i, Col) * Factor)
        Next
        Return Result
    End Function

    ''' <summary>Row Row of the matrix as a list.</summary>
    Public Function MatRowtoAList(ByVal Mat As Bluebit.MatrixLibrary.Matrix, ByVal Row As Integer) As ArrayList
        Dim Result As New ArrayList
        For j As Integer = 0 To Mat.Cols - 1
            Result.Add(Mat.Item(Row, j))
        Next
        Return Result
    End Function

    ' The text of a list item, or of its Member property when one is named (bound lists).
    Private Function ItemText(ByVal Item As Object, ByVal Member As String) As String
        If Item Is Nothing Then Return ""
        If Member <> "" Then
            Dim Prop As ComponentModel.PropertyDescriptor = ComponentModel.TypeDescriptor.GetProperties(Item)(Member)
            If Prop IsNot Nothing Then Return Prop.GetValue(Item) & ""
        End If
        Return Item.ToString
    End Function

    ''' <summary>Whether the combo box lists the value.</summary>
    Public Function IsComboListValidValue(ByVal Combo As ComboBox, ByVal Value As String) As Boolean
        For Each Item As Object In Combo.Items
            If Combo.GetItemText(Item) = Value Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Whether the combo box cell lists the value: among its Items, or with Source "DataSource"
    ''' among the rows of its bound data source (by ValueMember, else DisplayMember).
    ''' </summary>
    Public Function IsComboListValidValue(ByVal Cell As DataGridViewComboBoxCell, ByVal Value As String,
                                          Optional ByVal Source As String = "Items") As Boolean
        Dim Items As IEnumerable = Cell.Items
        If UCase(Source) = "DATASOURCE" AndAlso Cell.DataSource IsNot Nothing Then
            If TypeOf Cell.DataSource Is DataTable Then
                Items = CType(Cell.DataSource, DataTable).DefaultView
            ElseIf TypeOf Cell.DataSource Is IEnumerable Then
                Items = CType(Cell.DataSource, IEnumerable)
            End If
        End If
        Dim Member As String = If(Cell.ValueMember <> "", Cell.ValueMember, Cell.DisplayMember)
        For Each Item As Object In Items
            If ItemText(Item, Member) = Value Then Return True
        Next
        Return False
    End Function

    ''' <summary>Whether the combo box column lists the value among its Items.</summary>
    Public Function IsComboListValidValue(ByVal Column As DataGridViewComboBoxColumn, ByVal Value As String) As Boolean
        Dim Member As String = If(Column.ValueMember <> "", Column.ValueMember, Column.DisplayMember)
        For Each Item As Object In Column.Items
            If ItemText(Item, Member) = Value Then Return True
        Next
        Return False
    End Function

    ''' <summary>The program's folder in the user's application data, e.g. ...\AppData\Roaming\Name.</summary>
    Public Function getAppDataPath(ByVal ProgramName As String) As String
        Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\" & ProgramName
    End Function

    ''' <summary>Keeps the name of the project file in use.</summary>
    Public Sub setFileName(ByVal FileName As String)
        _FileName = FileName
    End Sub

    Public Function getFileName() As String
        Return _FileName
    End Function

    ''' <summary>
    ''' Reads the date a newer version was last offered from the program's app data folder
    ''' (UpdateVersion.txt); without that file the date stays Nothing.
    ''' </summary>
    Public Sub LoadValretroUpdateVersionDate(ByVal ProgramName As String)
        Dim FileName As String = getAppDataPath(ProgramName) & "\UpdateVersion.txt"
        ValretroNewUpdateVersion = Nothing
        If IO.File.Exists(FileName) Then
            Dim D As Date
            If Date.TryParse(Trim(IO.File.ReadAllText(FileName)), Globalization.CultureInfo.InvariantCulture,
                             Globalization.DateTimeStyles.None, D) Then ValretroNewUpdateVersion = D
        End If
    End Sub

    ''' <summary>
    ''' Density of dry air at sea level (101325 Pa) at the given temperature in deg C, in lb/ft^3:
    ''' rho = p / (R T) with R = 287.05 J/(kg K), e.g. 0 deg C gives 1.292 kg/m^3 = 0.0807 lb/ft^3.
    ''' </summary>
    Public Function AirDensity(ByVal T_Celsius As Double) As Double
        Return 101325.0 / (287.05 * (T_Celsius + 273.15)) / 16.01846337
    End Function

    ''' <summary>A temperature in deg F given in the unit system: deg C when metric.</summary>
    Public Function TemperatureConvert(ByVal Temp_F As Double, ByVal Units As String) As Double
        Dim U As String = UCase(Trim(Units & ""))
        If U = "METRIC" Or U = "SI" Then Return TemperatureConvert_FtoC(Temp_F)
        Return Temp_F
    End Function

    Public Function TemperatureConvert_FtoC(ByVal Temp_F As Double) As Double
        Return (Temp_F - 32.0) * 5.0 / 9.0
    End Function

    ''' <summary>
    ''' Weight per foot (lb/ft) of a steel pipe with its insulation: outside diameter, wall and
    ''' insulation thickness in inches, insulation density in lb/ft^3; steel weighs 490 lb/ft^3.
    ''' </summary>
    Public Function PipeWeight(ByVal OD As Double, ByVal Thk As Double, ByVal Insul_Thk As Double, ByVal Insul_Dens As Double) As Double
        Dim SteelArea As Double = Math.PI * (OD - Thk) * Thk
        Dim InsulArea As Double = Math.PI * (OD + Insul_Thk) * Insul_Thk
        Return (SteelArea * 490.0 + InsulArea * Insul_Dens) / 144.0
    End Function

    Function Interpolate_LinLin(ByVal x1 As Object, ByVal x As Object, ByVal x2 As Object, ByVal y1 As Object, ByVal y2 As Object) As Double
        Dim const1 As Double
        Dim dLow As Double
        Dim dHigh As Double

        'uses a linear/linear interpolation scheme to get y value
        'given interpolated x value, based on x1,y1,x2 & y2 values

        Try


            'UPGRADE_WARNING: Couldn't resolve default property of object x . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            dLow = x - x1
            dHigh = x2 - x
            ' For example, x1 = 0, x = 2.5, x2 = 10, y1 = 4 and y2 = 8 give const1 = 0.25 and a
            ' result of 5. An x outside x1..x2 extrapolates.
            const1 = dLow / (dLow + dHigh)
            'UPGRADE_WARNING: Couldn't resolve default property of object y2 . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object y1 . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Interpolate_LinLin = const1 * y2 + (1 - const1) * y1

            Exit Function
        Catch ex As Exception
            Throw ex

        End Try
        Exit Function
    End Function

    Function Interpolate_LogLin(ByVal x1 As Object, ByVal x As Object, ByVal x2 As Object, ByVal y1 As Object, ByVal y2 As Object) As Double
        Dim Const1 As Double
        Dim dLow As Double
        Dim dHigh As Double
        'uses a log/linear interpolation scheme to get y value
        'given interpolated x value, based on x1,y1,x2 & y2 values
        Try


            'UPGRADE_WARNING: Couldn't resolve default property of object x . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            dLow = Math.Log(x) - Math.Log(x1)
            dHigh = Math.Log(x2) - Math.Log(x)
            ' The fraction is taken on log(x), so every x must be above zero. For example, x1 = 1,
            ' x = 10, x2 = 100, y1 = 0 and y2 = 4 give 2.
            Const1 = dLow / (dLow + dHigh)
            'UPGRADE_WARNING: Couldn't resolve default property of object y2 . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            'UPGRADE_WARNING: Couldn't resolve default property of object y1 . Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
            Interpolate_LogLin = Const1 * y2 + (1 - Const1) * y1
            Exit Function

        Catch ex As Exception
            Throw ex

        End Try

        Exit Function
    End Function

    Private _OutputFileName As String = ""
    Private _SelectedOutputFileName As String = ""

    ''' <summary>The last rich-text report file written.</summary>
    Public Function getOutputFileName() As String
        Return _OutputFileName
    End Function

    Public Sub setOutputFileName(ByVal FileName As String)
        _OutputFileName = If(FileName, "")
    End Sub

    ''' <summary>The last HTML report of the selected sections written.</summary>
    Public Function getSelectedOutputFileName() As String
        Return _SelectedOutputFileName
    End Function

    Public Sub setSelectedOutputFileName(ByVal FileName As String)
        _SelectedOutputFileName = If(FileName, "")
    End Sub
End Module
End Namespace
