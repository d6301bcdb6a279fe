Imports System.IO

Namespace MecaLibrary

    ''' <summary>
    ''' Guy wires of a guyed stack: the guy sets (one wire elevation each, GuysPerSet wires around
    ''' the stack), the dead-man sets they run to, the wire hardware and the settings. Units as the
    ''' guy forms enter them: elevations and radii in ft from the bottom of the stack, wire
    ''' diameter in in, area in in², weight in lb/ft, strength and tensions in kips, modulus in
    ''' ksi. FEA joints are in inches with the stack along Y.
    ''' </summary>
    Partial Public Module Module_Guys

        ''' <summary>
        ''' How the wind directions of a guyed analysis are chosen: Azimuth analyses direction 0
        ''' only; Deadman spans the directions from the first dead-man orientation.
        ''' </summary>
        Public Enum SelectOrien
            Deadman = 0
            Azimuth = 1
        End Enum

        ''' <summary>Member type of a guy wire in the FEA model (tension only, sag modulus).</summary>
        Public Const MembType_Cable As String = "CABLE"
        ''' <summary>Member type of the stiff link from the stack axis out to the guy lug pin.</summary>
        Public Const MembType_Dummy As String = "DUMMY"

#Region "clsGuySys"
        Partial Public Class clsGuySys
            Private _GuySets As New clsGuySet_Collection
            Private _DMSets As New clsDMSet_Collection
            Private _GuysPerSet As Integer = 3
            Private _Symmetrical As Boolean = True
            Private _Settings As New clsSettings_Guy
            Private _Orien As SelectOrien = SelectOrien.Deadman

            Public Property GuySets() As clsGuySet_Collection
                Get
                    Return _GuySets
                End Get
                Set(ByVal value As clsGuySet_Collection)
                    _GuySets = value
                End Set
            End Property

            Public Property DMSets() As clsDMSet_Collection
                Get
                    Return _DMSets
                End Get
                Set(ByVal value As clsDMSet_Collection)
                    _DMSets = value
                End Set
            End Property

            ''' <summary>Same as GuySets.</summary>
            Public ReadOnly Property GuysConfig() As clsGuySet_Collection
                Get
                    Return _GuySets
                End Get
            End Property

            ''' <summary>Same as DMSets.</summary>
            Public ReadOnly Property DM() As clsDMSet_Collection
                Get
                    Return _DMSets
                End Get
            End Property

            Public Property GuysPerSet() As Integer
                Get
                    Return _GuysPerSet
                End Get
                Set(ByVal value As Integer)
                    _GuysPerSet = value
                End Set
            End Property

            Public Property Symmetrical() As Boolean
                Get
                    Return _Symmetrical
                End Get
                Set(ByVal value As Boolean)
                    _Symmetrical = value
                End Set
            End Property

            Public Property Settings() As clsSettings_Guy
                Get
                    Return _Settings
                End Get
                Set(ByVal value As clsSettings_Guy)
                    _Settings = value
                End Set
            End Property

            Public Property Orien() As SelectOrien
                Get
                    Return _Orien
                End Get
                Set(ByVal value As SelectOrien)
                    _Orien = value
                End Set
            End Property

            ''' <summary>Number of guy sets (wire elevations).</summary>
            Public ReadOnly Property NumGuys() As Integer
                Get
                    Return _GuySets.Count
                End Get
            End Property

            ''' <summary>Number of dead-man sets.</summary>
            Public ReadOnly Property NumDM() As Integer
                Get
                    Return _DMSets.Count
                End Get
            End Property

            Public ReadOnly Property HasDM() As Boolean
                Get
                    Return _DMSets.Count > 0
                End Get
            End Property

            ''' <summary>
            ''' Lug type ("Single" or "Double") of guy set Index; "" when there is no such set.
            ''' </summary>
            Public Function Lug_Type(ByVal Index As Integer) As String
                If Index < 0 Or Index >= _GuySets.Count Then Return ""
                If _GuySets(Index).GuyLug Is Nothing Then Return ""
                Return CStr(_GuySets(Index).GuyLug.GuyLugType)
            End Function

            Public Sub Clear()
                _GuySets.Clear()
                _DMSets.Clear()
            End Sub

            Public Function Clone() As clsGuySys
                Dim c As New clsGuySys
                c.GuySets = _GuySets.Clone
                c.DMSets = _DMSets.Clone
                c.GuysPerSet = _GuysPerSet
                c.Symmetrical = _Symmetrical
                c.Settings = _Settings.Clone
                c.Orien = _Orien
                Return c
            End Function

            ''' <summary>Dead-man set of guy set iSet.</summary>
            Friend Function DMOf(ByVal iSet As Integer) As clsDMSet
                Dim n As Integer = _GuySets(iSet).DM_Num
                If n < 0 Or n >= _DMSets.Count Then n = 0
                Return _DMSets(n)
            End Function
        End Class
#End Region

#Region "clsDMSet"
        ''' <summary>
        ''' One dead-man set: for each guy of a set its radius from the stack centre, elevation
        ''' (ft, stack base = 0) and orientation (deg).
        ''' </summary>
        Public Class clsDMSet
            Private _Desc As String = ""
            Private _Num As Integer
            Private _Radius As New ArrayList
            Private _Elev As New ArrayList
            Private _Orien As New ArrayList

            Public Property Desc() As String
                Get
                    Return _Desc
                End Get
                Set(ByVal value As String)
                    _Desc = value
                End Set
            End Property

            Public Property Num() As Integer
                Get
                    Return _Num
                End Get
                Set(ByVal value As Integer)
                    _Num = value
                End Set
            End Property

            Public Property Radius(ByVal Index As Integer) As Double
                Get
                    Return ItemOf(_Radius, Index)
                End Get
                Set(ByVal value As Double)
                    SetItem(_Radius, Index, value)
                End Set
            End Property

            Public Property Elev(ByVal Index As Integer) As Double
                Get
                    Return ItemOf(_Elev, Index)
                End Get
                Set(ByVal value As Double)
                    SetItem(_Elev, Index, value)
                End Set
            End Property

            Public Property Orien(ByVal Index As Integer) As Double
                Get
                    Return ItemOf(_Orien, Index)
                End Get
                Set(ByVal value As Double)
                    SetItem(_Orien, Index, value)
                End Set
            End Property

            ''' <summary>Number of guys the set holds values for.</summary>
            Public ReadOnly Property Count() As Integer
                Get
                    Return Math.Max(_Radius.Count, Math.Max(_Elev.Count, _Orien.Count))
                End Get
            End Property

            Public Sub SetAll(ByVal _Desc As String, ByVal _Num As Integer, ByVal _Radius As ArrayList, ByVal _Elev As ArrayList, ByVal _Orien As ArrayList)
                Me.Desc = _Desc
                Me.Num = _Num
                Me._Radius = New ArrayList(_Radius)
                Me._Elev = New ArrayList(_Elev)
                Me._Orien = New ArrayList(_Orien)
            End Sub

            Public Function Clone() As clsDMSet
                Dim c As New clsDMSet
                c.SetAll(_Desc, _Num, _Radius, _Elev, _Orien)
                Return c
            End Function

            Private Shared Function ItemOf(ByVal L As ArrayList, ByVal i As Integer) As Double
                If i < 0 Or i >= L.Count Then Return 0
                Return CDbl(L(i))
            End Function

            Private Shared Sub SetItem(ByVal L As ArrayList, ByVal i As Integer, ByVal v As Double)
                Do While L.Count <= i
                    L.Add(0.0#)
                Loop
                L(i) = v
            End Sub
        End Class

        Public Class clsDMSet_Collection
            Inherits CollectionBase

            Default Public Property Item(ByVal Index As Integer) As clsDMSet
                Get
                    Return CType(List.Item(Index), clsDMSet)
                End Get
                Set(ByVal value As clsDMSet)
                    List.Item(Index) = value
                End Set
            End Property

            Public Sub Add(ByVal DMSet As clsDMSet)
                List.Add(DMSet)
            End Sub

            Public Function Clone() As clsDMSet_Collection
                Dim c As New clsDMSet_Collection
                For Each d As clsDMSet In List
                    c.Add(d.Clone)
                Next
                Return c
            End Function
        End Class
#End Region

#Region "clsGuySet"
        ''' <summary>
        ''' One guy set: GuysPerSet wires leaving the stack at Elev and running to dead-man set
        ''' DM_Num. Geometry per guy (pin-to-pin length, pretension with thermal effect, FEA joint
        ''' and member numbers) is filled by clsGuySys.GuyPTandThermal/CalcGuyLen and the FEA setup.
        ''' </summary>
        Public Class clsGuySet
            Private _Hardware As New clsGuyHardware
            Private _Type_Guy As String
            Private _Dia As Double
            Private _GuyLug As New Meca_GuyLug.clsGuyLugDetail
            Private _Elev As Double
            Private _BS As Double
            Private _Pretension As Double
            Private _Modulus As Double
            Private _Area As Double
            Private _Wt As Double
            Private _Eff As Double
            Private _StkEff As Double
            Private _DeMEff As Double
            Private _DM_Num As Integer
            ' Per guy of the set (index 0 to GuysPerSet - 1).
            Friend LenPin As New List(Of Double)       ' pin to pin chord length, in
            Friend LenHor As New List(Of Double)       ' horizontal projection of the chord, in
            Friend PTs As New List(Of Double)          ' pretension incl. thermal effect, kips
            Friend L0 As New List(Of Double)           ' unstressed chord length for the FEA, in
            Friend MembGuy As New List(Of Integer)
            Friend MembDummy As New List(Of Integer)
            Friend JointDM As New List(Of Integer)
            Friend JointDummy As New List(Of Integer)
            Friend JointStack As Integer

            ''' <summary>The hardware, told the wire diameter and type of this set whenever it is read.</summary>
            Public Property Hardware() As clsGuyHardware
                Get
                    If _Hardware IsNot Nothing Then
                        _Hardware.WireDia = _Dia
                        _Hardware.WireType = _Type_Guy
                    End If
                    Return _Hardware
                End Get
                Set(ByVal value As clsGuyHardware)
                    _Hardware = value
                End Set
            End Property

            ''' <summary>EXIWRC, IWRC, FIBER, STRAND, USER_ROPE or USER_STRAND.</summary>
            Public Property Type_Guy() As String
                Get
                    Return _Type_Guy
                End Get
                Set(ByVal value As String)
                    _Type_Guy = value
                End Set
            End Property

            Public Property Dia() As Double
                Get
                    Return _Dia
                End Get
                Set(ByVal value As Double)
                    _Dia = value
                End Set
            End Property

            Public Property GuyLug() As Meca_GuyLug.clsGuyLugDetail
                Get
                    Return _GuyLug
                End Get
                Set(ByVal value As Meca_GuyLug.clsGuyLugDetail)
                    _GuyLug = value
                End Set
            End Property

            Public Property Elev() As Double
                Get
                    Return _Elev
                End Get
                Set(ByVal value As Double)
                    _Elev = value
                End Set
            End Property

            ''' <summary>Breaking strength, kips.</summary>
            Public Property BS() As Double
                Get
                    Return _BS
                End Get
                Set(ByVal value As Double)
                    _BS = value
                End Set
            End Property

            ''' <summary>Pretension at installation, kips.</summary>
            Public Property Pretension() As Double
                Get
                    Return _Pretension
                End Get
                Set(ByVal value As Double)
                    _Pretension = value
                End Set
            End Property

            ''' <summary>Modulus of elasticity of the wire, ksi.</summary>
            Public Property Modulus() As Double
                Get
                    Return _Modulus
                End Get
                Set(ByVal value As Double)
                    _Modulus = value
                End Set
            End Property

            Public Property Area() As Double
                Get
                    Return _Area
                End Get
                Set(ByVal value As Double)
                    _Area = value
                End Set
            End Property

            ''' <summary>Linear weight, lb/ft.</summary>
            Public Property Wt() As Double
                Get
                    Return _Wt
                End Get
                Set(ByVal value As Double)
                    _Wt = value
                End Set
            End Property

            ''' <summary>End connection efficiency (the smaller of StkEff and DeMEff).</summary>
            Public Property Eff() As Double
                Get
                    Return _Eff
                End Get
                Set(ByVal value As Double)
                    _Eff = value
                End Set
            End Property

            Public Property StkEff() As Double
                Get
                    Return _StkEff
                End Get
                Set(ByVal value As Double)
                    _StkEff = value
                End Set
            End Property

            Public Property DeMEff() As Double
                Get
                    Return _DeMEff
                End Get
                Set(ByVal value As Double)
                    _DeMEff = value
                End Set
            End Property

            ''' <summary>Dead-man set number, 0-based.</summary>
            Public Property DM_Num() As Integer
                Get
                    Return _DM_Num
                End Get
                Set(ByVal value As Integer)
                    _DM_Num = value
                End Set
            End Property

            ''' <summary>Pin-to-pin length of guy j, in.</summary>
            Public ReadOnly Property Len_PinToPin(ByVal j As Integer) As Double
                Get
                    Return ListItem(LenPin, j)
                End Get
            End Property

            ''' <summary>Pretension of guy j including the thermal change, kips.</summary>
            Public ReadOnly Property PT(ByVal j As Integer) As Double
                Get
                    If j < 0 Or j >= PTs.Count Then Return _Pretension
                    Return PTs(j)
                End Get
            End Property

            Public ReadOnly Property MembNum_Guy(ByVal j As Integer) As Integer
                Get
                    Return ListItem(MembGuy, j)
                End Get
            End Property

            Public ReadOnly Property JointNum_DM(ByVal j As Integer) As Integer
                Get
                    Return ListItem(JointDM, j)
                End Get
            End Property

            ''' <summary>Axial stiffness E·A of the wire, kips.</summary>
            Friend ReadOnly Property EA() As Double
                Get
                    Return _Modulus * _Area
                End Get
            End Property

            ''' <summary>Design strength: breaking strength times the end connection efficiency, kips.</summary>
            Friend ReadOnly Property BS_Eff() As Double
                Get
                    Dim e As Double = _Eff
                    If e <= 0 Then e = 1
                    Return _BS * e
                End Get
            End Property

            ''' <summary>
            ''' Looks up area, linear weight and breaking strength of a catalogue wire of this type
            ''' and diameter (USER_ types keep their values); the modulus takes its default when
            ''' not positive.
            ''' </summary>
            Public Sub GetWtAreaBS()
                Dim a, w, bs As Double
                If WireProperties(_Type_Guy, _Dia, a, w, bs) Then
                    _Area = a
                    _Wt = w
                    _BS = bs
                End If
                If _Modulus <= 0 Then _Modulus = DefaultModulus(_Type_Guy)
            End Sub

            ''' <summary>
            ''' Purchase length of guy j: pin-to-pin length less the adjuster and end fittings,
            ''' plus rope-clip turnbacks, plus the settings' allowance, rounded up. "EN" gives ft,
            ''' any other Units m. Output, when given, gets the calculation lines.
            ''' </summary>
            Public Function Len_Purchased(ByVal j As Integer, ByVal Settings As clsSettings_Guy, ByVal Units As String,
                                          Optional ByVal Output As MecaOutput.clsOutput_Collection = Nothing) As Single
                If Settings Is Nothing Then Settings = New clsSettings_Guy
                Dim L As Double = Len_PinToPin(j)            ' in
                Dim LAdj As Double = _Hardware.AdjusterLength(_Dia, _Type_Guy)
                Dim LTerm As Double = _Hardware.TerminationLength(_Dia, _Type_Guy)
                Dim LTurn As Double = _Hardware.TurnbackLength(_Dia)
                Dim Lp As Double = L - LAdj - LTerm + LTurn
                Lp = Lp * (1 + Settings.Len_Extra_Pct / 100) + Settings.Len_Extra * 12
                Dim Result As Double
                If UCase(Trim(Units)) = "EN" Or UCase(Trim(Units)) = "ENGLISH" Then
                    Result = Lp / 12
                Else
                    Result = Lp * 0.0254
                End If
                If Settings.Len_Round > 0 Then Result = Math.Ceiling(Result / Settings.Len_Round - 0.000001) * Settings.Len_Round
                If Output IsNot Nothing Then
                    Output.AddLine("Guy " & (j + 1).ToString & ": pin to pin " & Format(L / 12, "0.00") & " ft, adjuster " & Format(LAdj, "0.00") &
                                   " in, terminations " & Format(LTerm, "0.00") & " in, turnbacks " & Format(LTurn, "0.00") &
                                   " in, purchase length " & Format(Result, "0.0"))
                End If
                Return CSng(Result)
            End Function

            Public Function Clone() As clsGuySet
                Dim c As clsGuySet = CType(Me.MemberwiseClone, clsGuySet)
                c._Hardware = If(_Hardware Is Nothing, Nothing, _Hardware.Clone)
                c._GuyLug = If(_GuyLug Is Nothing, Nothing, _GuyLug.Clone)
                c.LenPin = New List(Of Double)(LenPin)
                c.LenHor = New List(Of Double)(LenHor)
                c.PTs = New List(Of Double)(PTs)
                c.L0 = New List(Of Double)(L0)
                c.MembGuy = New List(Of Integer)(MembGuy)
                c.MembDummy = New List(Of Integer)(MembDummy)
                c.JointDM = New List(Of Integer)(JointDM)
                c.JointDummy = New List(Of Integer)(JointDummy)
                Return c
            End Function

            Private Shared Function ListItem(Of T)(ByVal L As List(Of T), ByVal i As Integer) As T
                If i < 0 Or i >= L.Count Then Return Nothing
                Return L(i)
            End Function
        End Class

        Partial Public Class clsGuySet_Collection
            Inherits CollectionBase

            ''' <summary>The guy set at Index; Nothing when there is none (the drawings test for it).</summary>
            Default Public Property Item(ByVal Index As Integer) As clsGuySet
                Get
                    If Index < 0 Or Index >= List.Count Then Return Nothing
                    Return CType(List.Item(Index), clsGuySet)
                End Get
                Set(ByVal value As clsGuySet)
                    List.Item(Index) = value
                End Set
            End Property

            Public Sub Add(ByVal GuySet As clsGuySet)
                List.Add(GuySet)
            End Sub

            Public Sub Insert(ByVal Index As Integer, ByVal GuySet As clsGuySet)
                List.Insert(Index, GuySet)
            End Sub

            Public Function Clone() As clsGuySet_Collection
                Dim c As New clsGuySet_Collection
                For Each g As clsGuySet In List
                    c.Add(g.Clone)
                Next
                Return c
            End Function
        End Class
#End Region

#Region "clsSettings_Guy"
        ''' <summary>
        ''' Guy settings edited in the settings grid: hardware sizing factors, purchase length
        ''' allowances, extra rope clips and the temperatures for the thermal change of the
        ''' pretension.
        ''' </summary>
        Public Class clsSettings_Guy
            Private _UserInput As New MecaInput.clsUserInputCollection

            ''' <summary>Breaking strength divided by this gives the hardware working load (ASD).</summary>
            Public Property HW_Factor_ASD As Double = 3
            ''' <summary>Breaking strength divided by this gives the hardware working load (LRFD).</summary>
            Public Property HW_Factor_LRFD As Double = 2
            ''' <summary>Rope clips added to the required number at each clip termination.</summary>
            Public Property Clips_Extra As Integer = 1
            ''' <summary>Purchase length allowance, percent of the length.</summary>
            Public Property Len_Extra_Pct As Double = 0
            ''' <summary>Purchase length allowance added to each guy, ft.</summary>
            Public Property Len_Extra As Double = 0
            ''' <summary>Purchase lengths are rounded up to a multiple of this (ft or m).</summary>
            Public Property Len_Round As Double = 1
            ''' <summary>Stack shell temperature at the guy lugs in operation, °F.</summary>
            Public Property Temp_Stack As Double = 70
            ''' <summary>Temperature at installation of the guys, °F.</summary>
            Public Property Temp_Install As Double = 70
            ''' <summary>Thermal expansion coefficient of the stack, 1/°F.</summary>
            Public Property Alpha As Double = 0.0000065

            Public Function Clone() As clsSettings_Guy
                Return CType(Me.MemberwiseClone, clsSettings_Guy)
            End Function

            Public Function UserInput_Setup(ByVal Units As String) As MecaInput.clsUserInputCollection
                _UserInput = New MecaInput.clsUserInputCollection
                With _UserInput
                    .Add("", "Guy Settings", "", "ENGLISH", Unit_None3, "TITLE", "Guy Settings")
                    .Add("HW_Factor_ASD", "Hardware sizing: breaking strength / working load (ASD)", HW_Factor_ASD, Units, Unit_None3, "DOUBLE",
                         "The turnbuckle and shackle sizes are chosen for the breaking strength divided by this factor (ASD).")
                    .Add("HW_Factor_LRFD", "Hardware sizing: breaking strength / working load (LRFD)", HW_Factor_LRFD, Units, Unit_None3, "DOUBLE",
                         "The turnbuckle and shackle sizes are chosen for the breaking strength divided by this factor (LRFD).")
                    .Add("Clips_Extra", "Extra rope clips per termination", Clips_Extra, Units, Unit_Integer, "INTEGER",
                         "Rope clips added to the required number at each rope clip termination.")
                    .Add("Len_Extra_Pct", "Purchase length allowance (%)", Len_Extra_Pct, Units, Unit_None3, "DOUBLE",
                         "Percentage added to each guy's purchase length.")
                    .Add("Len_Extra", "Purchase length allowance per guy", Len_Extra, Units, Unit_Elev, "DOUBLE",
                         "Length added to each guy's purchase length.")
                    .Add("Len_Round", "Round purchase lengths up to", Len_Round, Units, Unit_None3, "DOUBLE",
                         "Purchase lengths are rounded up to a multiple of this value (ft or m).")
                    .Add("Temp_Install", "Installation temperature", Temp_Install, Units, Unit_Temperature, "DOUBLE",
                         "Temperature at which the guys are pretensioned.")
                    .Add("Temp_Stack", "Stack shell temperature at the guy lugs", Temp_Stack, Units, Unit_Temperature, "DOUBLE",
                         "The stack's thermal growth between the installation and this temperature changes the guy tensions.")
                End With
                Return _UserInput
            End Function

            Public Sub UserInput_GetFromForm(ByVal dgv As DataGridView, ByVal Units As String)
                HW_Factor_ASD = _UserInput.GetValFromDGV("HW_Factor_ASD", Units, dgv)
                HW_Factor_LRFD = _UserInput.GetValFromDGV("HW_Factor_LRFD", Units, dgv)
                Clips_Extra = CInt(_UserInput.GetValFromDGV("Clips_Extra", Units, dgv))
                Len_Extra_Pct = _UserInput.GetValFromDGV("Len_Extra_Pct", Units, dgv)
                Len_Extra = _UserInput.GetValFromDGV("Len_Extra", Units, dgv)
                Len_Round = _UserInput.GetValFromDGV("Len_Round", Units, dgv)
                Temp_Install = _UserInput.GetValFromDGV("Temp_Install", Units, dgv)
                Temp_Stack = _UserInput.GetValFromDGV("Temp_Stack", Units, dgv)
            End Sub

            Friend Sub FileIO(ByVal Variable As String, ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String)
                Dim k As String = Variable & "_GuySettings_"
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "HW_Factor_ASD", _HW_Factor_ASD, 3)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "HW_Factor_LRFD", _HW_Factor_LRFD, 2)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "Clips_Extra", _Clips_Extra, 1)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "Len_Extra_Pct", _Len_Extra_Pct, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "Len_Extra", _Len_Extra, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "Len_Round", _Len_Round, 1)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "Temp_Install", _Temp_Install, 70)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, k & "Temp_Stack", _Temp_Stack, 70)
            End Sub
        End Class
#End Region

#Region "clsGuyTension"
        ''' <summary>Tension of one guy for one load case and iteration.</summary>
        Public Class clsGuyTension
            Public Property SetNum As Integer
            Public Property GuyID As Integer
            Public Property LoadNum As Integer
            Public Property Iteration As Integer
            ''' <summary>Tension, kips.</summary>
            Public Property Tension As Double
            ''' <summary>Chord length between the pins under this tension, in.</summary>
            Public Property ActualLength As Double
        End Class

        ''' <summary>
        ''' Every tension found for every guy, load case and iteration, in the order they were
        ''' found; LastIteration gives the latest one of a guy and load case.
        ''' </summary>
        Public Class clsGuyTension_Collection
            Inherits CollectionBase

            Default Public ReadOnly Property Item(ByVal Index As Integer) As clsGuyTension
                Get
                    Return CType(List.Item(Index), clsGuyTension)
                End Get
            End Property

            Public Sub Add(ByVal SetNum As Integer, ByVal GuyID As Integer, ByVal LoadNum As Integer, ByVal Tension As Double, ByVal ActualLength As Double)
                Dim Last As clsGuyTension = LastIteration(SetNum, GuyID, LoadNum)
                Dim t As New clsGuyTension
                t.SetNum = SetNum
                t.GuyID = GuyID
                t.LoadNum = LoadNum
                t.Iteration = If(Last Is Nothing, 0, Last.Iteration + 1)
                t.Tension = Tension
                t.ActualLength = ActualLength
                List.Add(t)
            End Sub

            ''' <summary>The latest tension of guy GuyID of set SetNum for load LoadNum; Nothing if none.</summary>
            Public Function LastIteration(ByVal SetNum As Integer, ByVal GuyID As Integer, ByVal LoadNum As Integer) As clsGuyTension
                For i As Integer = List.Count - 1 To 0 Step -1
                    Dim t As clsGuyTension = CType(List.Item(i), clsGuyTension)
                    If t.SetNum = SetNum AndAlso t.GuyID = GuyID AndAlso t.LoadNum = LoadNum Then Return t
                Next
                Return Nothing
            End Function

            ''' <summary>Largest last-iteration tension of any guy of set SetNum over all load cases.</summary>
            Friend Function MaxTension(ByVal SetNum As Integer) As Double
                Dim Loads As New List(Of Integer)
                For Each t As clsGuyTension In List
                    If t.SetNum = SetNum AndAlso Not Loads.Contains(t.LoadNum) Then Loads.Add(t.LoadNum)
                Next
                Dim Guys As New List(Of Integer)
                For Each t As clsGuyTension In List
                    If t.SetNum = SetNum AndAlso Not Guys.Contains(t.GuyID) Then Guys.Add(t.GuyID)
                Next
                Dim Tmax As Double = 0
                For Each L As Integer In Loads
                    For Each g As Integer In Guys
                        Dim t As clsGuyTension = LastIteration(SetNum, g, L)
                        If t IsNot Nothing AndAlso t.Tension > Tmax Then Tmax = t.Tension
                    Next
                Next
                Return Tmax
            End Function
        End Class
#End Region

#Region "Wire properties"
        ' Catalogue diameters, in.
        Private ReadOnly WireDias() As Double = {0.1875, 0.25, 0.3125, 0.375, 0.4375, 0.5, 0.5625, 0.625, 0.75, 0.875, 1, 1.125, 1.25, 1.375, 1.5,
                                                 1.625, 1.75, 1.875, 2, 2.125, 2.25, 2.5, 2.75, 3}
        ' Nominal breaking strengths, tons of 2000 lb: 6x19 class extra improved plow steel IWRC,
        ' improved plow steel IWRC, improved plow steel fibre core, and galvanized strand (ASTM
        ' A475 extra high strength below 1/2 in, ASTM A586 structural strand from 1/2 in).
        Private ReadOnly BS_EXIWRC() As Double = {1.96, 3.4, 5.27, 7.55, 10.2, 13.3, 16.8, 20.6, 29.4, 39.8, 51.7, 65.0, 79.9, 96.0, 114,
                                                  132, 153, 174, 198, 221, 247, 302, 361, 425}
        Private ReadOnly BS_IWRC() As Double = {1.71, 2.94, 4.58, 6.56, 8.89, 11.5, 14.5, 17.9, 25.6, 34.6, 44.9, 56.5, 69.4, 83.5, 98.9,
                                                115, 133, 152, 172, 192, 215, 262, 313, 368}
        Private ReadOnly BS_FIBER() As Double = {1.59, 2.74, 4.26, 6.1, 8.27, 10.7, 13.5, 16.7, 23.8, 32.2, 41.8, 52.6, 64.6, 77.7, 92,
                                                 107, 124, 141, 160, 179, 200, 244, 291, 342}
        Private ReadOnly BS_STRAND() As Double = {2.0, 3.33, 5.6, 7.7, 10.4, 15, 19, 24, 34, 46, 61, 76, 96, 116, 138,
                                                  162, 188, 216, 245, 277, 310, 384, 462, 548}

        ''' <summary>
        ''' Area (in²), linear weight (lb/ft) and breaking strength (kips) of a catalogue wire;
        ''' False for user types or a diameter outside the table. Between listed diameters the
        ''' strength is interpolated on d².
        ''' </summary>
        Friend Function WireProperties(ByVal Type_Guy As String, ByVal Dia As Double, ByRef Area As Double, ByRef Wt As Double, ByRef BS As Double) As Boolean
            Dim T As String = UCase(Trim(If(Type_Guy, "")))
            Dim Tbl() As Double
            Dim kA, kW As Double
            Select Case T
                Case "EXIWRC"
                    Tbl = BS_EXIWRC : kA = 0.4 : kW = 1.85
                Case "IWRC"
                    Tbl = BS_IWRC : kA = 0.4 : kW = 1.85
                Case "FIBER"
                    Tbl = BS_FIBER : kA = 0.35 : kW = 1.6
                Case "STRAND"
                    Tbl = BS_STRAND : kA = 0.598 : kW = 2.1
                Case Else
                    Return False
            End Select
            If Dia <= 0 Or Dia > WireDias(WireDias.Length - 1) + 0.0001 Then Return False
            Dim bsTons As Double
            If Dia <= WireDias(0) Then
                bsTons = Tbl(0) * (Dia / WireDias(0)) ^ 2
            Else
                For i As Integer = 1 To WireDias.Length - 1
                    If Dia <= WireDias(i) + 0.000001 Then
                        Dim d1 As Double = WireDias(i - 1), d2 As Double = WireDias(i)
                        bsTons = Tbl(i - 1) + (Tbl(i) - Tbl(i - 1)) * (Dia ^ 2 - d1 ^ 2) / (d2 ^ 2 - d1 ^ 2)
                        Exit For
                    End If
                Next
            End If
            Area = kA * Dia ^ 2
            Wt = kW * Dia ^ 2
            BS = bsTons * 2
            Return True
        End Function

        ''' <summary>Default modulus, ksi: 24000 for strand, 13500 for wire rope.</summary>
        Friend Function DefaultModulus(ByVal Type_Guy As String) As Double
            If UCase(Trim(If(Type_Guy, ""))).EndsWith("STRAND") Then Return 24000
            Return 13500
        End Function
#End Region

    End Module

End Namespace
