Namespace MecaLibrary
    ''' <summary>
    ''' Shell diameters by elevation. Rows are kept from the top down. Between two rows of
    ''' different diameter the shell is a cone whose diameter runs linearly from the upper row
    ''' to the lower one; below the last row the shell keeps its diameter down to 0.
    ''' Diameters are in ft, as entered: outside (Dia_Type "OD") or inside (Dia_Type "ID").
    ''' </summary>
    Public Module Riser_Diameters

        Public Class clsDiameter
            Private _Elevation As Double
            Private _Diameter As Double

            Public Property Elevation() As Double
                Get
                    Return _Elevation
                End Get
                Set(ByVal value As Double)
                    _Elevation = value
                End Set
            End Property
            Public Property Diameter() As Double
                Get
                    Return _Diameter
                End Get
                Set(ByVal value As Double)
                    _Diameter = value
                End Set
            End Property

            Public Sub SetAll(ByVal _Elevation As Double, ByVal _Diameter As Double)
                Elevation = _Elevation
                Diameter = _Diameter
            End Sub

            Public Function Clone() As clsDiameter
                Dim Inst As New clsDiameter
                Inst.SetAll(Elevation, Diameter)
                Return Inst
            End Function
        End Class

        ''' <summary>
        ''' A conical transition: from the top elevation and diameter down to the bottom ones.
        ''' Diameters are outside diameters (ft).
        ''' </summary>
        Public Class clsCone
            Public Property Elev_Top As Double
            Public Property Elev_Bot As Double
            Public Property Dia_Top As Double
            Public Property Dia_Bot As Double

            ''' <summary>Half apex angle of the cone (deg), positive when it widens downwards.</summary>
            Public Function Alpha() As Double
                If Elev_Top - Elev_Bot <= 0 Then Return 0
                Return Math.Atan((Dia_Bot - Dia_Top) / 2 / (Elev_Top - Elev_Bot)) * 180 / Math.PI
            End Function

            Public Function Clone() As clsCone
                Return DirectCast(Me.MemberwiseClone, clsCone)
            End Function
        End Class

        Public Class clsCone_Collection
            Inherits CollectionBase

            Public Sub Add(ByVal Inst As clsCone)
                List.Add(Inst)
            End Sub

            Default Public ReadOnly Property Item(ByVal index As Integer) As clsCone
                Get
                    Return CType(List.Item(index), clsCone)
                End Get
            End Property

            ''' <summary>
            ''' Checks the junctions of the cones with the shell. At a junction the meridional
            ''' force of the cone has a radial part that the shell and any ring there carry as
            ''' a hoop force: per unit of circumference the radial line load is
            ''' q = N·tan(alpha) with N = W/(π·D) + 4·M/(π·D²) the longitudinal line load from
            ''' axial force W and moment M. The ring area needed is A = q·D/2 / (allowable).
            ''' Axial force and moment are the largest member end forces of the element at the
            ''' junction over the load combinations.
            ''' </summary>
            Public Function Cone_analysis(ByVal FEA As Meca_RisFEA.clsRisFEA, ByVal LoadCombos As Meca_Loading.clsLoadCombo_Collection,
                                         ByRef TOC As MecaOutput.clsTOC_Collection, ByVal Units As String, ByVal ASD As Boolean,
                                         ByRef CheckOut As Meca_CheckOutput.clsCheckOutput_Collection) As MecaOutput.clsOutput_Collection
                Dim Output As New MecaOutput.clsOutput_Collection
                If List.Count = 0 Then Return Output
                Dim L_El As New ArrayList, L_D As New ArrayList, L_Alpha As New ArrayList, L_W As New ArrayList, L_M As New ArrayList
                Dim L_N As New ArrayList, L_q As New ArrayList, L_A As New ArrayList, L_Ashell As New ArrayList, L_Res As New ArrayList
                For Each C As clsCone In List
                    For Each Junction As Double In New Double() {C.Elev_Top, C.Elev_Bot}
                        If Junction <= 0 Then Continue For
                        Dim D As Double = If(Junction = C.Elev_Top, C.Dia_Top, C.Dia_Bot) * 12
                        Dim Index As Integer = FEA.RisElems.FindIndex(Junction)
                        If Index > FEA.RisElems.Count - 1 Then Index = FEA.RisElems.Count - 1
                        Dim El As Riser_Elements.clsRisElem = FEA.RisElems(Index)
                        Dim W As Double = 0, M As Double = 0
                        Dim V As Double = 0
                        Riser_Elements.Max_Memb_End_Forces(FEA, El.MembNum, 1, W, V, M)
                        Dim N As Double = W / (Math.PI * D) + 4 * M / (Math.PI * D ^ 2)
                        Dim q As Double = N * Math.Abs(Math.Tan(C.Alpha * Math.PI / 180))
                        Dim Fallow As Double = El.Fy(FEA.Config.Hot) * If(ASD, 0.6, 0.9)
                        Dim A_Req As Double = 0
                        If Fallow > 0 Then A_Req = q * D / 2 / Fallow
                        ' The shell next to the junction takes part over 0.78·√(R·t) each way.
                        Dim t As Double = El.Thick(FEA.Config.Corroded)
                        Dim A_Shell As Double = 2 * 0.78 * Math.Sqrt(D / 2 * t) * t
                        L_El.Add(Junction + FEA.RisElems.Elev_Adj)
                        L_D.Add(D)
                        L_Alpha.Add(C.Alpha)
                        L_W.Add(W / 1000)
                        L_M.Add(M / 12000)
                        L_N.Add(N)
                        L_q.Add(q)
                        L_A.Add(A_Req)
                        L_Ashell.Add(A_Shell)
                        L_Res.Add(If(A_Req <= A_Shell, "OK, no ring req'd", "Ring req'd"))
                    Next
                Next
                If CheckOut IsNot Nothing Then CheckOut.AddLists("Cone Ring Area", L_El, L_A)
                Output.AddHdr("Cone Junction Analysis", "Cone Junction Analysis")
                Dim Tab As New MecaTables.clsTableData
                With Tab
                    .Cols.AddCol("Elev", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, L_El, "ENGLISH", Units)
                    .Cols.AddCol("D", "", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, L_D, "ENGLISH", Units)
                    .Cols.AddCol("Alpha", "", MecaUnits.Unit_Deg, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Alpha, "ENGLISH", Units)
                    .Cols.AddCol("W", "", MecaUnits.Unit_Force_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, L_W, "ENGLISH", Units)
                    .Cols.AddCol("M", "", MecaUnits.Unit_Moment_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, L_M, "ENGLISH", Units)
                    .Cols.AddCol("N", "", MecaUnits.Unit_UniForce_lb_in, HorizontalAlignment.Right, HorizontalAlignment.Center, L_N, "ENGLISH", Units)
                    .Cols.AddCol("q", "", MecaUnits.Unit_UniForce_lb_in, HorizontalAlignment.Right, HorizontalAlignment.Center, L_q, "ENGLISH", Units)
                    .Cols.AddCol("A Req'd", "", MecaUnits.Unit_Len_2, HorizontalAlignment.Right, HorizontalAlignment.Center, L_A, "ENGLISH", Units)
                    .Cols.AddCol("A Shell", "", MecaUnits.Unit_Len_2, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Ashell, "ENGLISH", Units)
                    .Cols.AddCol("Result", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, L_Res, "ENGLISH", Units)
                    .AddNote("N = W/(pi*D) + 4*M/(pi*D^2), q = N*tan(Alpha), A Req'd = q*D/2/Fallow")
                    .AddNote("A Shell = 2*0.78*sqrt(R*t)*t")
                End With
                Output.AddTable(Tab)
                Output.AddBlank()
                Return Output
            End Function

        End Class

        Public Class clsDiameter_Collection
            Inherits CollectionBase

            Private _Units_Small As Boolean
            Private _Dia_Type As String = "OD"
            Private _Cone_Num_Elem As Integer = 4

            ''' <summary>True when the editor shows the diameters in the small length unit.</summary>
            Public Property Units_Small() As Boolean
                Get
                    Return _Units_Small
                End Get
                Set(ByVal value As Boolean)
                    _Units_Small = value
                End Set
            End Property
            ''' <summary>"OD" or "ID": which diameter the rows hold.</summary>
            Public Property Dia_Type() As String
                Get
                    Return _Dia_Type
                End Get
                Set(ByVal value As String)
                    _Dia_Type = value
                End Set
            End Property
            ''' <summary>Number of elements each cone is divided into for the analysis.</summary>
            Public Property Cone_Num_Elem() As Integer
                Get
                    Return _Cone_Num_Elem
                End Get
                Set(ByVal value As Integer)
                    _Cone_Num_Elem = value
                End Set
            End Property

            Public Sub Add(ByVal Elevation As Double, ByVal Diameter As Double)
                Dim Inst As New clsDiameter
                Inst.SetAll(Elevation, Diameter)
                List.Add(Inst)
            End Sub

            Public Sub Add(ByVal Inst As clsDiameter)
                List.Add(Inst)
            End Sub

            Default Public ReadOnly Property Item(ByVal index As Integer) As clsDiameter
                Get
                    Return CType(List.Item(index), clsDiameter)
                End Get
            End Property

            Public Function Clone() As clsDiameter_Collection
                Dim Inst As New clsDiameter_Collection
                Inst.Units_Small = Units_Small
                Inst.Dia_Type = Dia_Type
                Inst.Cone_Num_Elem = Cone_Num_Elem
                For Each D As clsDiameter In List
                    Inst.Add(D.Clone)
                Next
                Return Inst
            End Function

            ''' <summary>
            ''' Removes rows at or below 0 that have no diameter.
            ''' </summary>
            Public Sub Delete_Zeros()
                For i As Integer = List.Count - 1 To 0 Step -1
                    If Item(i).Elevation <= 0 And Item(i).Diameter = 0 Then List.RemoveAt(i)
                Next
            End Sub

            ''' <summary>
            ''' Diameter as entered at an elevation (ft). On a cone it is interpolated between
            ''' the rows above and below; on a row boundary the row itself gives it.
            ''' </summary>
            Private Function Dia_Entered(ByVal Elev As Double) As Double
                If List.Count = 0 Then Return 0
                If Elev >= Item(0).Elevation Then Return Item(0).Diameter
                For i As Integer = 0 To List.Count - 1
                    Dim El1 As Double = Item(i).Elevation
                    Dim D1 As Double = Item(i).Diameter
                    If MecaFunctions.ElevMatch(Elev, El1) Then Return D1
                    If i = List.Count - 1 Then Return D1
                    Dim El2 As Double = Item(i + 1).Elevation
                    Dim D2 As Double = Item(i + 1).Diameter
                    If Elev < El1 And Elev > El2 Then
                        ' A row without diameter marks a structural elevation only: the shell
                        ' above keeps its diameter.
                        If D2 = 0 Or El1 = El2 Then Return D1
                        Return D2 + (D1 - D2) * (Elev - El2) / (El1 - El2)
                    End If
                Next
                Return Item(List.Count - 1).Diameter
            End Function

            ''' <summary>
            ''' Diameter at an elevation (ft). Without thickness the diameter comes as entered;
            ''' with it, the outside diameter, or the inside diameter when Inside is True.
            ''' </summary>
            Public Function FindDia(ByVal Elev As Double, Optional ByVal Thickness As Riser_Thickness.clsThickness_Collection = Nothing,
                                    Optional ByVal Inside As Boolean = False) As Double
                Dim D As Double = Dia_Entered(Elev)
                If Thickness Is Nothing Or D = 0 Then Return D
                Dim t As Double = Thickness.FindThk(Elev) / 12
                If Dia_Type = "ID" And Not Inside Then
                    D += 2 * t
                ElseIf Dia_Type <> "ID" And Inside Then
                    D -= 2 * t
                End If
                Return D
            End Function

            ''' <summary>
            ''' The cones of the shell, from the top down, with outside diameters.
            ''' </summary>
            Public Function Cones(Optional ByVal Thickness As Riser_Thickness.clsThickness_Collection = Nothing) As clsCone_Collection
                Dim Col As New clsCone_Collection
                For i As Integer = 0 To List.Count - 2
                    Dim R1 As clsDiameter = Item(i), R2 As clsDiameter = Item(i + 1)
                    If R1.Diameter > 0 And R2.Diameter > 0 And R1.Diameter <> R2.Diameter And R1.Elevation > R2.Elevation Then
                        Dim C As New clsCone
                        C.Elev_Top = R1.Elevation
                        C.Elev_Bot = R2.Elevation
                        C.Dia_Top = R1.Diameter
                        C.Dia_Bot = R2.Diameter
                        If Thickness IsNot Nothing And Dia_Type = "ID" Then
                            C.Dia_Top += 2 * Thickness.FindThk(R1.Elevation) / 12
                            C.Dia_Bot += 2 * Thickness.FindThk(R2.Elevation) / 12
                        End If
                        Col.Add(C)
                    End If
                Next
                Return Col
            End Function

            ''' <summary>
            ''' Elevations where the shell changes: the rows, and with DivideConesIntoElems the
            ''' points that split each cone into Cone_Num_Elem equal parts and the rings on
            ''' cones (so that a ring sits on a node).
            ''' </summary>
            Public Function Arraylist_Elev(Optional ByVal DivideConesIntoElems As Boolean = False,
                                           Optional ByVal Diameters As clsDiameter_Collection = Nothing,
                                           Optional ByVal Thickness As Riser_Thickness.clsThickness_Collection = Nothing,
                                           Optional ByVal RiserStiffRings As Stiffening_Rings.clsRiserStiffeningRing_Collection = Nothing) As ArrayList
                Dim AL As New ArrayList
                For Each D As clsDiameter In List
                    AL.Add(D.Elevation)
                Next
                If DivideConesIntoElems Then
                    Dim N As Integer = Math.Max(Cone_Num_Elem, 1)
                    For Each C As clsCone In Cones()
                        For k As Integer = 1 To N - 1
                            AL.Add(C.Elev_Top - (C.Elev_Top - C.Elev_Bot) * k / N)
                        Next
                        If RiserStiffRings IsNot Nothing Then
                            For r As Integer = 0 To RiserStiffRings.Count - 1
                                Dim E As Double = RiserStiffRings(r).Elevation
                                If E < C.Elev_Top And E > C.Elev_Bot Then AL.Add(E)
                            Next
                        End If
                    Next
                End If
                Return AL
            End Function

            ''' <summary>
            ''' Reads or writes the diameters. When extracting the part between BotEl and TopEl,
            ''' the rows of that part are written measured from BotEl, a cone cut at TopEl or
            ''' BotEl getting its diameter there.
            ''' </summary>
            Public Sub FileIO(ByVal Variable As String, ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter,
                              ByVal ReadOrWrite As String, ByVal Extract As Boolean, ByVal TopEl As Double, ByVal BotEl As Double)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Dia_Type", _Dia_Type, "OD")
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Dia_Units_Small", _Units_Small, False)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Cone_Num_Elem", _Cone_Num_Elem, 4)
                If ReadOrWrite = "READ" Then
                    Dim Cnt As Integer = 0
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Dia_Count", Cnt, 0)
                    List.Clear()
                    For i As Integer = 0 To Cnt - 1
                        Dim El As Double = 0, D As Double = 0
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_ElevDia_" & MecaGeneral.StrInt(i), El, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Dia_" & MecaGeneral.StrInt(i), D, 0)
                        Add(El, D)
                    Next
                Else
                    Dim L_El As New ArrayList, L_D As New ArrayList
                    For i As Integer = 0 To List.Count - 1
                        Dim El As Double = Item(i).Elevation
                        If Not Extract Then
                            L_El.Add(El)
                            L_D.Add(Item(i).Diameter)
                        ElseIf El <= TopEl And El >= BotEl Then
                            If L_El.Count = 0 And El < TopEl Then
                                L_El.Add(TopEl - BotEl)
                                L_D.Add(Dia_Entered(TopEl))
                            End If
                            L_El.Add(El - BotEl)
                            L_D.Add(Item(i).Diameter)
                        End If
                    Next
                    If Extract And L_El.Count = 0 Then
                        L_El.Add(TopEl - BotEl)
                        L_D.Add(Dia_Entered(TopEl))
                    End If
                    If Extract And BotEl > 0 Then
                        If CDbl(L_El(L_El.Count - 1)) > 0 Then
                            L_El.Add(0.0)
                            L_D.Add(Dia_Entered(BotEl))
                        End If
                    End If
                    Dim Cnt As Integer = L_El.Count
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Dia_Count", Cnt, 0)
                    For i As Integer = 0 To Cnt - 1
                        Dim El As Double = L_El(i), D As Double = L_D(i)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_ElevDia_" & MecaGeneral.StrInt(i), El, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_Dia_" & MecaGeneral.StrInt(i), D, 0)
                    Next
                End If
            End Sub

            ''' <summary>
            ''' Reads the diameters of an old (v5295) file: section "=diameters", the diameter type,
            ''' a count and then elevation, diameter pairs.
            ''' </summary>
            Public Sub FileIO_v5295(ByVal filename As String, ByVal VersionNumber As Integer)
                Dim V As List(Of String) = Meca_RefElevs.Read_v5295_Section(filename, "diameters")
                If V Is Nothing OrElse V.Count < 2 Then Exit Sub
                Dia_Type = If(V(0).ToUpper = "ID", "ID", "OD")
                Dim Cnt As Integer = CInt(Val(V(1)))
                List.Clear()
                For i As Integer = 0 To Cnt - 1
                    If 3 + 2 * i > V.Count - 1 Then Exit For
                    Add(Val(V(2 + 2 * i)), Val(V(3 + 2 * i)))
                Next
            End Sub
        End Class

    End Module
End Namespace
