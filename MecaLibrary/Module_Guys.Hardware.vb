' Looks up guy wire fittings in XML catalogues kept beside the executable and works out the
' hardware lengths and loads a guy needs. ReadCatalogue loads a catalogue's first table.
' RowForDia, NumOf and StrOf pick rows and read cells, and a missing column or null cell reads as
' 0 or an empty string. clsGuyHardware holds one guy's fitting choices as strings; each time one
' of its read-only properties is read, it builds a fresh fitting object, which reads its catalogue
' again for the wire diameter and type stored in the instance. AdjusterLength and
' TerminationLength store the wire first, so those properties see it. The fitting classes convert
' catalogue loads from lb to kips, and the Calculate functions size a turnbuckle or shackle from
' the guy's breaking strength through HardwareLoad_lb.
Namespace MecaLibrary

    Partial Public Module Module_Guys

        ''' <summary>
        ''' Reads a hardware catalogue that ships beside the executable (an XML DataSet file; its
        ''' first table). Lengths are in inches, weights in lb, loads in lb.
        ''' </summary>
        Friend Function ReadCatalogue(ByVal FileName As String) As DataTable
            Dim ds As New DataSet
            ' The file name is resolved against the application base directory rather than the
            ' current directory, so the catalogue is found wherever the program is started from.
            ' Nothing is cached, so each call reads the file again.
            ds.ReadXml(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, FileName))
            ' Only the first table is returned; any further tables in the file are ignored.
            Return ds.Tables(0)
        End Function

        ''' <summary>
        ''' Reads a cell as a number through MecaFunctions.StrVal. An absent column or a DBNull cell
        ''' gives 0, so a catalogue that lacks a column still loads, with that property at 0.
        ''' </summary>
        Private Function NumOf(ByVal r As DataRow, ByVal Col As String) As Double
            If Not r.Table.Columns.Contains(Col) OrElse IsDBNull(r(Col)) Then Return 0
            Return MecaFunctions.StrVal(r(Col).ToString)
        End Function

        ''' <summary>
        ''' Text counterpart of NumOf: an absent column or a DBNull cell gives an empty string, and
        ''' anything else is trimmed.
        ''' </summary>
        Private Function StrOf(ByVal r As DataRow, ByVal Col As String) As String
            If Not r.Table.Columns.Contains(Col) OrElse IsDBNull(r(Col)) Then Return ""
            Return r(Col).ToString.Trim
        End Function

        ''' <summary>The catalogue row for wire diameter Dia (the nearest listed size not below it).</summary>
        Private Function RowForDia(ByVal dt As DataTable, ByVal Dia As Double, Optional ByVal TypeCol As String = "", Optional ByVal TypeVal As String = "") As DataRow
            ' Best tracks the smallest listed diameter at or above Dia, and Largest is the
            ' fallback when Dia is above every row. For rows of 0.5, 0.625 and 0.75, Dia 0.6 gives
            ' the 0.625 row and Dia 1.0 gives the 0.75 row.
            Dim Best As DataRow = Nothing
            Dim Largest As DataRow = Nothing
            For Each r As DataRow In dt.Rows
                ' The type filter applies only when a column name and a value are both given and
                ' the table has that column; rows of another type are skipped, ignoring case. If
                ' the filter skips every row the result is Nothing, and callers take that as the
                ' cue to retry without the filter.
                If TypeCol <> "" AndAlso TypeVal <> "" AndAlso dt.Columns.Contains(TypeCol) Then
                    If Not StrOf(r, TypeCol).Equals(TypeVal.Trim, StringComparison.OrdinalIgnoreCase) Then Continue For
                End If
                Dim d As Double = NumOf(r, "Dia")
                ' The 0.0001 tolerance lets a diameter stored as 0.74999 still count for a request
                ' of 0.75. Because the comparison is strictly less-than, the first of several rows
                ' with equal diameter is kept.
                If d >= Dia - 0.0001 AndAlso (Best Is Nothing OrElse d < NumOf(Best, "Dia")) Then Best = r
                If Largest Is Nothing OrElse d > NumOf(Largest, "Dia") Then Largest = r
            Next
            ' Nothing is returned only when no row passed the filter, which includes an empty
            ' table.
            If Best Is Nothing Then Best = Largest
            Return Best
        End Function

        ''' <summary>"Rope" or "Strand" for a wire type.</summary>
        Friend Function RopeOrStrand(ByVal WireType As String) As String
            ' Case-insensitive substring test; Nothing, and any text without STRAND, gives Rope.
            If UCase(If(WireType, "")).Contains("STRAND") Then Return "Strand"
            Return "Rope"
        End Function

        ''' <summary>Upper case with spaces, hyphens and underscores removed, so "Take Up" = "TAKEUP".</summary>
        Friend Function HwKey(ByVal s As String) As String
            ' Lets hardware names compare however the user spaced or cased them. A slash is kept,
            ' so N/A stays N/A.
            Return UCase(If(s, "")).Replace(" ", "").Replace("_", "").Replace("-", "")
        End Function

#Region "clsGuyHardware"
        ''' <summary>
        ''' The hardware of one guy: the termination at the stack (GuyTerm, with ShackleSize), the
        ''' adjuster at the dead man (Adj, AdjType, AdjSize) and the termination there (EndTerm).
        ''' The fittings are looked up in the catalogues for the wire of the guy set.
        ''' </summary>
        Public Class clsGuyHardware
            ''' <summary>
            ''' These fields hold the user's fitting choices as free text, compared through HwKey.
            ''' _WireType and _WireDia are also written by the length functions below and then drive
            ''' every fitting lookup.
            ''' </summary>
            Private _AdjSize As String
            Private _Adj As String
            Private _GuyTerm As String
            Private _EndTerm As String
            Private _AdjType As String
            Private _ShackleSize As String
            Private _WireType As String
            Private _WireDia As Double

            ''' <summary>Turnbuckle "DiaXTake_Up" (e.g. "2X24") or take-up length (e.g. "96").</summary>
            Public Property AdjSize() As String
                Get
                    Return _AdjSize
                End Get
                Set(ByVal value As String)
                    _AdjSize = value
                End Set
            End Property

            ''' <summary>Adjuster: Turnbuckle or Take Up.</summary>
            Public Property Adj() As String
                Get
                    Return _Adj
                End Get
                Set(ByVal value As String)
                    _Adj = value
                End Set
            End Property

            ''' <summary>Termination at the stack: Spelter or Rope Clips.</summary>
            Public Property GuyTerm() As String
                Get
                    Return _GuyTerm
                End Get
                Set(ByVal value As String)
                    _GuyTerm = value
                End Set
            End Property

            ''' <summary>Termination at the dead man.</summary>
            Public Property EndTerm() As String
                Get
                    Return _EndTerm
                End Get
                Set(ByVal value As String)
                    _EndTerm = value
                End Set
            End Property

            Public Property AdjType() As String
                Get
                    Return _AdjType
                End Get
                Set(ByVal value As String)
                    _AdjType = value
                End Set
            End Property

            ''' <summary>Shackle model and capacity in tons, e.g. "G-213/S-213 25", or "N/A".</summary>
            Public Property ShackleSize() As String
                Get
                    Return _ShackleSize
                End Get
                Set(ByVal value As String)
                    _ShackleSize = value
                End Set
            End Property

            ''' <summary>Wire type of the guy set this hardware belongs to.</summary>
            Public Property WireType() As String
                Get
                    Return _WireType
                End Get
                Set(ByVal value As String)
                    _WireType = value
                End Set
            End Property

            ''' <summary>Wire diameter of the guy set this hardware belongs to, in.</summary>
            Public Property WireDia() As Double
                Get
                    Return _WireDia
                End Get
                Set(ByVal value As Double)
                    _WireDia = value
                End Set
            End Property

            ''' <summary>
            ''' A shallow copy; every field is a String or a Double, so the copy shares nothing that
            ''' can change through the original.
            ''' </summary>
            Public Function Clone() As clsGuyHardware
                Return CType(Me.MemberwiseClone, clsGuyHardware)
            End Function

            Public ReadOnly Property RopeClips() As clsRopeClips
                Get
                    ' Each access builds a new object and reads the clip catalogue again, so
                    ' reading two values costs two file reads.
                    Dim c As New clsRopeClips
                    c.Dia = _WireDia
                    c.GetRopeClipsData(c.Dia)
                    Return c
                End Get
            End Property

            Public ReadOnly Property Thimble() As clsThimble
                Get
                    Dim t As New clsThimble
                    t.Dia = _WireDia
                    ' An empty model turns the model filter off, so the thimble is chosen by
                    ' diameter alone.
                    t.GetThimbleData(t.Dia, "")
                    Return t
                End Get
            End Property

            Public ReadOnly Property Spelter() As clsSpelter
                Get
                    Dim s As New clsSpelter
                    ' The wire type is reduced to Rope or Strand to match the catalogue's Type
                    ' column.
                    s.GetSpelterData(_WireDia, RopeOrStrand(_WireType))
                    Return s
                End Get
            End Property

            Public ReadOnly Property Shackle() As clsShackle
                Get
                    Dim s As New clsShackle
                    Dim Model As String = ""
                    Dim Tons As Double = 0
                    ' The size string gives the model and the tons, and tons times 2000 gives lb.
                    ' So "G-213/S-213 25" asks for the smallest G-213/S-213 shackle of at least
                    ' 50000 lb.
                    SplitShackleSize(_ShackleSize, Model, Tons)
                    s.GetShackleData(CInt(Tons * 2000), Model)
                    Return s
                End Get
            End Property

            Public ReadOnly Property Turnbuckle() As clsTurnbuckle
                Get
                    Dim t As New clsTurnbuckle
                    Dim d As Double = 0, tu As Double = 0
                    ' The turnbuckle is chosen from AdjSize, not from the wire diameter: "2X24"
                    ' asks for diameter 2 with take-up 24.
                    SplitAdjSize(_AdjSize, d, tu)
                    t.Dia = d
                    t.GetTurnbuckleData(t.Dia, tu)
                    Return t
                End Get
            End Property

            Public ReadOnly Property TakeUp() As clsTakeUp
                Get
                    Dim t As New clsTakeUp
                    ' Unlike Turnbuckle, the take-up is chosen from the wire diameter and the Rope
                    ' or Strand type; AdjSize is not read.
                    t.GetTakeUpData(_WireDia, RopeOrStrand(_WireType))
                    Return t
                End Get
            End Property

            ''' <summary>Length of the adjuster between its pins, in.</summary>
            Friend Function AdjusterLength(ByVal Dia As Double, ByVal Type_Guy As String) As Double
                ' The wire is stored on the instance before the lookups because Turnbuckle and
                ' TakeUp read these fields. The values stay set after the call returns.
                _WireDia = Dia : _WireType = Type_Guy
                ' HwKey lets "Take Up", "take-up" and "TAKE_UP" all reach the take-up branch; any
                ' other adjuster contributes 0.
                Select Case HwKey(_Adj)
                    Case "TURNBUCKLE"
                        ' An empty size gives 0 instead of a lookup for diameter 0.
                        If String.IsNullOrEmpty(_AdjSize) Then Return 0
                        ' The catalogue lists half the jaw-to-eye length, so it is doubled; a half
                        ' length of 18 gives 36 in.
                        Return 2 * Turnbuckle.Half_Len_JawEye
                    Case "TAKEUP"
                        Return 2 * TakeUp.Half_Len
                End Select
                Return 0
            End Function

            ''' <summary>Length taken by the sockets and shackles at both ends, in.</summary>
            Friend Function TerminationLength(ByVal Dia As Double, ByVal Type_Guy As String) As Double
                ' The stack end contributes a socket's jaw depth when it is spelter, otherwise a
                ' shackle's inside depth when a shackle is named. The dead-man end adds only a
                ' spelter jaw depth. Rope clip ends add nothing here; their rope is counted by
                ' TurnbackLength.
                _WireDia = Dia : _WireType = Type_Guy
                Dim L As Double = 0
                If HwKey(_GuyTerm) = "SPELTER" Then
                    L += Spelter.L_Jaw_Depth
                ElseIf Not String.IsNullOrEmpty(_ShackleSize) AndAlso HwKey(_ShackleSize) <> "N/A" Then
                    L += Shackle.Inside_Depth
                End If
                ' With Spelter at both ends the jaw depth is counted twice, once per socket.
                If HwKey(_EndTerm) = "SPELTER" Then L += Spelter.L_Jaw_Depth
                Return L
            End Function

            ''' <summary>Rope turned back at the rope clip terminations, in.</summary>
            Friend Function TurnbackLength(ByVal Dia As Double) As Double
                ' Clip data depend only on the diameter, so the wire type is not stored here.
                _WireDia = Dia
                Dim n As Integer = 0
                If HwKey(_GuyTerm) = "ROPECLIPS" Then n += 1
                If HwKey(_EndTerm) = "ROPECLIPS" Then n += 1
                ' Returning early avoids reading the clip catalogue when neither end uses rope
                ' clips. With clips at both ends and a turnback of 12 in., the result is 24 in.
                If n = 0 Then Return 0
                Return n * RopeClips.Rope_Turnback
            End Function
        End Class

        ''' <summary>"G-213/S-213 25" → model "G-213/S-213" and 25 tons.</summary>
        Friend Sub SplitShackleSize(ByVal Size As String, ByRef Model As String, ByRef Tons As Double)
            ' The outputs are reset first, so an empty size yields model "" and 0 tons.
            Model = "" : Tons = 0
            If String.IsNullOrEmpty(Size) Then Exit Sub
            Dim s As String = Size.Trim
            ' Splitting at the last space keeps any spaces inside the model name. A size without a
            ' space, such as N/A, becomes the model with 0 tons.
            Dim p As Integer = s.LastIndexOf(" "c)
            If p > 0 Then
                Model = s.Substring(0, p).Trim
                Tons = MecaFunctions.StrVal(s.Substring(p + 1))
            Else
                Model = s
            End If
        End Sub

        ''' <summary>"2X24" → turnbuckle diameter 2 and take-up 24.</summary>
        Friend Sub SplitAdjSize(ByVal Size As String, ByRef Dia As Double, ByRef TakeUp As Double)
            ' Both outputs start at 0. Upper-casing first lets a lower-case x separate the parts
            ' too. A size with no X, such as "96", sets Dia to 96 and TakeUp to 0.
            Dia = 0 : TakeUp = 0
            If String.IsNullOrEmpty(Size) Then Exit Sub
            Dim p() As String = Size.ToUpper.Split("X"c)
            Dia = MecaFunctions.StrVal(p(0))
            If p.Length > 1 Then TakeUp = MecaFunctions.StrVal(p(1))
        End Sub

        ''' <summary>Working load the hardware must carry for a wire of breaking strength BS (kips), in lb.</summary>
        Friend Function HardwareLoad_lb(ByVal BS As Double, ByVal Settings As clsSettings_Guy, ByVal ASD As Boolean) As Double
            ' Without settings, a default clsSettings_Guy supplies the factors.
            If Settings Is Nothing Then Settings = New clsSettings_Guy
            Dim f As Double = If(ASD, Settings.HW_Factor_ASD, Settings.HW_Factor_LRFD)
            ' A factor of zero or less falls back to 3 for ASD and 2 otherwise, which also keeps
            ' the division below from dividing by zero.
            If f <= 0 Then f = If(ASD, 3, 2)
            ' BS is in kips, hence the 1000: BS 60 with factor 3 gives 20000 lb.
            Return BS * 1000 / f
        End Function
#End Region

#Region "clsTurnbuckle"
        ''' <summary>Jaw-jaw / jaw-eye turnbuckles, catalogue Turnbuckle.xml.</summary>
        Public Class clsTurnbuckle
            ''' <summary>
            ''' DtTurnbuckle is loaded on first use by GetTurnbuckleData and reloaded on every
            ''' CalculateAdjSize. A caller that sets it beforehand has GetTurnbuckleData look in
            ''' that table.
            ''' </summary>
            Public Const FileName As String = "Turnbuckle.xml"
            Public Property DtTurnbuckle As DataTable
            Public Property Dia As Double
            Public Property Take_Up As Double
            ''' <summary>Working load limit, kips.</summary>
            Public Property Work_Load As Double
            Public Property Weight As Double
            Public Property Half_Len_JawEye As Double
            Public Property OO_Pin_Dia As Double
            Public Property B_Jaw_Width As Double
            Public Property G_Jaw_Depth As Double
            Public Property S_Eye_ID As Double
            Public Property U_Eye_Round_Dia As Double
            ''' <summary>True after CalculateAdjSize found no turnbuckle strong enough and chose the largest.</summary>
            Public Property Isturnbuckle As Boolean

            Public Sub ReadDataFromTurnbuckleXML()
                DtTurnbuckle = ReadCatalogue(FileName)
            End Sub

            ''' <summary>Fills the properties from the row of diameter Dia (and take-up, when given).</summary>
            Public Sub GetTurnbuckleData(ByVal Dia As Double, Optional ByVal Take_Up As Double = 0)
                ' The catalogue is loaded only when no table is held yet.
                If DtTurnbuckle Is Nothing Then ReadDataFromTurnbuckleXML()
                Dim Row As DataRow = Nothing
                For Each r As DataRow In DtTurnbuckle.Rows
                    ' A row must match the diameter within 0.0001. When a take-up is given, a row
                    ' matching both is taken at once; otherwise the first row of that diameter is
                    ' remembered. Without a take-up the first diameter match is taken.
                    If Math.Abs(NumOf(r, "Dia") - Dia) < 0.0001 Then
                        If Take_Up <= 0 OrElse Math.Abs(NumOf(r, "Take_Up") - Take_Up) < 0.0001 Then Row = r : Exit For
                        If Row Is Nothing Then Row = r
                    End If
                Next
                ' When no listed diameter matches, fall back to the nearest larger size, or else
                ' the largest one.
                If Row Is Nothing Then Row = RowForDia(DtTurnbuckle, Dia)
                ' An empty catalogue leaves every property at its previous value.
                If Row Is Nothing Then Exit Sub
                Me.Dia = NumOf(Row, "Dia")
                Me.Take_Up = NumOf(Row, "Take_Up")
                ' Work_Load is in lb in the catalogue and in kips on the object.
                Work_Load = NumOf(Row, "Work_Load") / 1000
                Weight = NumOf(Row, "Weight")
                Half_Len_JawEye = NumOf(Row, "Half_Len_JawEye")
                OO_Pin_Dia = NumOf(Row, "OO_Pin_Dia")
                B_Jaw_Width = NumOf(Row, "B_Jaw_Width")
                G_Jaw_Depth = NumOf(Row, "G_Jaw_Depth")
                S_Eye_ID = NumOf(Row, "S_Eye_ID")
                U_Eye_Round_Dia = NumOf(Row, "U_Eye_Round_Dia")
            End Sub

            ''' <summary>
            ''' The smallest turnbuckle whose working load carries the guy's breaking strength
            ''' divided by the settings' factor, as "DiaXTake_Up". When none does, the strongest is
            ''' returned and Isturnbuckle is set.
            ''' </summary>
            Public Function CalculateAdjSize(ByVal BS As Double, ByVal Settings As clsSettings_Guy, ByVal ASD As Boolean) As String
                ' The catalogue is read anew here, even if a table is already held.
                ReadDataFromTurnbuckleXML()
                ' Load is in lb and is compared with the catalogue's lb Work_Load column, not with
                ' the kips property.
                Dim Load As Double = HardwareLoad_lb(BS, Settings, ASD)
                Dim Best As DataRow = Nothing, Strongest As DataRow = Nothing
                For Each r As DataRow In DtTurnbuckle.Rows
                    Dim wl As Double = NumOf(r, "Work_Load")
                    ' Best is the weakest row that still carries the load, and Strongest is the
                    ' row with the highest working load. For rows of 10000, 20000 and 40000 lb and
                    ' a load of 15000, Best is the 20000 row. For a load of 50000 no row
                    ' qualifies, and the 40000 row is used.
                    If wl >= Load AndAlso (Best Is Nothing OrElse wl < NumOf(Best, "Work_Load")) Then Best = r
                    If Strongest Is Nothing OrElse wl > NumOf(Strongest, "Work_Load") Then Strongest = r
                Next
                ' This is set before the empty-table return, so an empty catalogue leaves
                ' Isturnbuckle True and returns "".
                Isturnbuckle = (Best Is Nothing)
                If Best Is Nothing Then Best = Strongest
                If Best Is Nothing Then Return ""
                ' Filling the properties here means the object holds the chosen turnbuckle's data
                ' after the call.
                GetTurnbuckleData(NumOf(Best, "Dia"), NumOf(Best, "Take_Up"))
                ' The raw cell text is joined with X, e.g. 2X24, which SplitAdjSize can parse back
                ' into diameter and take-up.
                Return Best("Dia").ToString & "X" & Best("Take_Up").ToString
            End Function
        End Class
#End Region

#Region "clsTakeUp"
        ''' <summary>Take-ups, catalogue TakeUp.xml.</summary>
        Public Class clsTakeUp
            Public Const FileName As String = "TakeUp.xml"
            Public Property DtTakeUp As DataTable
            Public Property PartNo As String
            Public Property D_Pin_Dia As Double
            Public Property H_Jaw_Spacing As Double
            Public Property R_Jaw_Depth As Double
            ''' <summary>Capacity, kips.</summary>
            Public Property Capacity As Double
            Public Property Half_Len As Double

            Public Sub ReadDataFromTakeUpXML()
                DtTakeUp = ReadCatalogue(FileName)
            End Sub

            ''' <summary>Fills the properties from the take-up for wire diameter Dia of type WireType (Rope or Strand).</summary>
            Public Sub GetTakeUpData(ByVal Dia As Double, ByVal WireType As String)
                ' Rows of the Rope or Strand type are tried first, falling back to all rows when
                ' none of that type exist. An empty catalogue leaves the properties unchanged.
                If DtTakeUp Is Nothing Then ReadDataFromTakeUpXML()
                Dim Row As DataRow = RowForDia(DtTakeUp, Dia, "Type", WireType)
                If Row Is Nothing Then Row = RowForDia(DtTakeUp, Dia)
                If Row Is Nothing Then Exit Sub
                PartNo = StrOf(Row, "PartNo")
                D_Pin_Dia = NumOf(Row, "D_Pin_Dia")
                H_Jaw_Spacing = NumOf(Row, "H_Jaw_Spacing")
                R_Jaw_Depth = NumOf(Row, "R_Jaw_Depth")
                ' Capacity is converted from lb to kips.
                Capacity = NumOf(Row, "Capacity") / 1000
                Half_Len = NumOf(Row, "Half_Len")
            End Sub
        End Class
#End Region

#Region "clsShackle"
        ''' <summary>Shackles, catalogue Shackle.xml.</summary>
        Public Class clsShackle
            Public Const FileName As String = "Shackle.xml"
            Public Property dtShackle As DataTable
            Public Property Model As String
            Public Property Pin_size As Double
            Public Property Inside_Depth As Double
            Public Property Jaw_Width As Double
            ''' <summary>Working load limit, kips.</summary>
            Public Property Capacity As Double

            Public Sub ReadDataFromShackleXML()
                dtShackle = ReadCatalogue(FileName)
            End Sub

            ''' <summary>Fills the properties from the shackle of model Model with capacity Capacity_lb.</summary>
            Public Sub GetShackleData(ByVal Capacity_lb As Integer, ByVal Model As String)
                ' Unlike the turnbuckle lookup, there is no fallback to the strongest row. If no
                ' shackle of the model reaches the capacity, the properties keep their previous
                ' values.
                If dtShackle Is Nothing Then ReadDataFromShackleXML()
                Dim Row As DataRow = Nothing
                For Each r As DataRow In dtShackle.Rows
                    ' An empty model accepts every row; otherwise the whole model must match,
                    ' ignoring case.
                    If Model <> "" AndAlso Not StrOf(r, "Model").Equals(Model.Trim, StringComparison.OrdinalIgnoreCase) Then Continue For
                    Dim c As Double = NumOf(r, "Capacity")
                    ' The 0.5 lb allowance lets a row listed less than half a pound under the
                    ' request still qualify. Among the rows that qualify, the lowest capacity
                    ' wins.
                    If c >= Capacity_lb - 0.5 AndAlso (Row Is Nothing OrElse c < NumOf(Row, "Capacity")) Then Row = r
                Next
                If Row Is Nothing Then Exit Sub
                Me.Model = StrOf(Row, "Model")
                Pin_size = NumOf(Row, "Pin_Size")
                Inside_Depth = NumOf(Row, "Inside_Depth")
                Jaw_Width = NumOf(Row, "Jaw_Width")
                ' Capacity is in kips, like the turnbuckle's working load.
                Capacity = NumOf(Row, "Capacity") / 1000
            End Sub

            ''' <summary>
            ''' The smallest shackle of the model in Size (any model when Size names none) whose
            ''' capacity carries the breaking strength divided by 3 (ASD) or 2, as "Model tons";
            ''' the strongest when none does.
            ''' </summary>
            Public Function CalculateShackleSize(ByVal BS As Double, ByVal Size As String, ByVal ASD As Boolean) As String
                ' The catalogue is read anew on every call.
                ReadDataFromShackleXML()
                Dim Model As String = "", Tons As Double
                SplitShackleSize(Size, Model, Tons)
                ' N/A means no model was picked, so a shackle of any model may be chosen.
                If Model.ToUpper = "N/A" Then Model = ""
                ' Passing Nothing makes HardwareLoad_lb use a default clsSettings_Guy, so the
                ' project's own hardware factors are not applied here.
                Dim Load As Double = HardwareLoad_lb(BS, Nothing, ASD)
                Dim Best As DataRow = Nothing, Strongest As DataRow = Nothing
                For Each r As DataRow In dtShackle.Rows
                    If Model <> "" AndAlso Not StrOf(r, "Model").Equals(Model, StringComparison.OrdinalIgnoreCase) Then Continue For
                    Dim c As Double = NumOf(r, "Capacity")
                    ' The same choice as CalculateAdjSize (smallest that suffices, else
                    ' strongest), but limited to the model.
                    If c >= Load AndAlso (Best Is Nothing OrElse c < NumOf(Best, "Capacity")) Then Best = r
                    If Strongest Is Nothing OrElse c > NumOf(Strongest, "Capacity") Then Strongest = r
                Next
                If Best Is Nothing Then Best = Strongest
                If Best Is Nothing Then Return ""
                ' Capacity in lb divided by 2000 gives tons, so a 50000 lb row returns the model
                ' followed by 25. SplitShackleSize reads that form back.
                Return Best("Model").ToString & " " & (Convert.ToDouble(Best("Capacity").ToString) / 2000).ToString
            End Function
        End Class
#End Region

#Region "clsSpelter"
        ''' <summary>Open spelter sockets and closed sleeves, catalogue Spelter.xml.</summary>
        Public Class clsSpelter
            Public Const FileName As String = "Spelter.xml"
            Public Property PartNo_G416 As String
            Public Property D_Pin_Dia As Double
            Public Property C_Jaw_Width As Double
            Public Property L_Jaw_Depth As Double
            Public Property Weight As Double
            Public Property Closed_PartNo As String
            Public Property Closed_D_Hole_ID As Double
            Public Property Closed_K_Thk As Double
            Public Property Closed_Weight As Double

            ''' <summary>Fills the properties from the socket for wire diameter Dia of type WireType (Rope or Strand).</summary>
            Public Sub GetSpelterData(ByVal Dia As Double, ByVal WireType As String)
                Dim dt As DataTable = ReadCatalogue(FileName)
                Dim Row As DataRow = RowForDia(dt, Dia, "Type", WireType)
                If Row Is Nothing Then Row = RowForDia(dt, Dia)
                If Row Is Nothing Then Exit Sub
                PartNo_G416 = StrOf(Row, "PartNo_G416")
                D_Pin_Dia = NumOf(Row, "D_Pin_Dia")
                C_Jaw_Width = NumOf(Row, "C_Jaw_Width")
                L_Jaw_Depth = NumOf(Row, "L_Jaw_Depth")
                Weight = NumOf(Row, "Weight")
                Closed_PartNo = StrOf(Row, "Closed_PartNo")
                Closed_D_Hole_ID = NumOf(Row, "Closed_D_Hole_ID")
                Closed_K_Thk = NumOf(Row, "Closed_K_Thk")
                Closed_Weight = NumOf(Row, "Closed_Weight")
            End Sub
        End Class
#End Region

#Region "clsThimble"
        ''' <summary>Thimbles, catalogue Thimble.xml.</summary>
        Public Class clsThimble
            Public Const FileName As String = "Thimble.xml"
            Public Property Model As String
            Public Property Dia As Double
            Public Property D_Inside_Dia As Double
            Public Property B_Inside_Length As Double
            Public Property Weight As Double

            ''' <summary>Fills the properties from the thimble of model Model (any model when empty) for wire diameter Dia.</summary>
            Public Sub GetThimbleData(ByVal Dia As Double, ByVal Model As String)
                Dim dt As DataTable = ReadCatalogue(FileName)
                Dim Row As DataRow = RowForDia(dt, Dia, "Model", If(Model, ""))
                If Row Is Nothing Then Row = RowForDia(dt, Dia)
                If Row Is Nothing Then Exit Sub
                Me.Model = StrOf(Row, "Model")
                D_Inside_Dia = NumOf(Row, "D_Inside_Dia")
                B_Inside_Length = NumOf(Row, "B_Inside_Length")
                Weight = NumOf(Row, "Weight")
            End Sub
        End Class
#End Region

#Region "clsRopeClips"
        ''' <summary>Wire rope clips, catalogue RopeClips.xml.</summary>
        Public Class clsRopeClips
            Public Const FileName As String = "RopeClips.xml"
            Public Property Dia As Double
            Public Property Num_Clips As Integer
            ''' <summary>Rope turned back for the clips, in.</summary>
            Public Property Rope_Turnback As Double
            ''' <summary>Nut torque, ft-lb.</summary>
            Public Property Torque As Double
            Public Property Weight As Double

            ''' <summary>Fills the properties from the clip row for wire diameter Dia.</summary>
            Public Sub GetRopeClipsData(ByVal Dia As Double)
                Dim dt As DataTable = ReadCatalogue(FileName)
                Dim Row As DataRow = RowForDia(dt, Dia)
                If Row Is Nothing Then Exit Sub
                Num_Clips = CInt(NumOf(Row, "Num_Clips"))
                Rope_Turnback = NumOf(Row, "Rope_Turnback")
                Torque = NumOf(Row, "Torque")
                Weight = NumOf(Row, "Weight")
            End Sub
        End Class
#End Region

    End Module

End Namespace
