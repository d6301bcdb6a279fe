' Models the stiffening rings of a stack in two layers. Ring definitions hold a shape, a size, a
' material and a list of elevations in feet. Their collection persists them through
' MecaFileIO.LineIO, using keys built from a caller prefix, and reports them.
' clsRiserStiffeningRing_Collection.Setup expands the definitions into one ring per elevation,
' sorted from the top down. It also adds rings for cone junctions, structural flanges, guy levels
' and the top of the base plate, then sets each ring's stiffened length and each riser element's
' Ls and Leff. Each ring builds section rectangles in inches through Setup_Rectangles and
' Shape_Rectangles, which SectProp, Wt_COG and Generate_Output read. Setup must therefore fill the
' list first.
Namespace MecaLibrary
    ''' <summary>
    ''' Stiffening rings. A clsStiffener is a ring definition (shape and size, the elevations it
    ''' is placed at); a clsRiserStiffeningRing is one ring of the stack at one elevation, with
    ''' its cross section (in inches; X out from the shell face, Y along the stack) and the
    ''' length of shell it stiffens.
    ''' </summary>
    Public Module Stiffening_Rings

        ''' <summary>Density of steel (lb/in³).</summary>
        Private Const Steel_Dens_lb_in3 As Double = 0.2836

        ''' <summary>
        ''' One ring definition, which can sit at several elevations. Setup makes a separate
        ''' clsRiserStiffeningRing for each elevation, and all of those rings share this object.
        ''' </summary>
        Public Class clsStiffener
            Private _Number As Integer
            ''' <summary>
            ''' This and the next defaults are the same values FileIO passes to LineIO as defaults
            ''' when reading.
            ''' </summary>
            Private _Country As String = "American"
            Private _Shape As String = "FLAT"
            Private _Config As String = "Not Applicable"
            Private _Size As String = ""
            Private _Material As String = "A-36"
            Private _Flat_Depth As Double = 3
            Private _Flat_Thk As Double = 0.5
            Private _Custom As Module_Rectangle.clsRectangle_Collection
            ''' <summary>
            ''' Holds boxed elevations in feet, which the code here converts with Val. Setup skips
            ''' entries that are zero or negative, or above the stack height.
            ''' </summary>
            Private _Elevations As New ArrayList
            ''' <summary>
            ''' When True, Effective_Shell_Width returns Shell_Width_Override_Value as it is, for
            ''' both the corroded and uncorroded cases, instead of using the 1.56·√(R·t) formula.
            ''' </summary>
            Private _Shell_Width_Override As Boolean
            Private _Shell_Width_Override_Value As Double
            ''' <summary>
            ''' Selects the radius used in Wt_COG: the ring's centroid is placed inward from the
            ''' shell's inner face instead of outward from its outer face. The definition report
            ''' appends ", inside" to the configuration.
            ''' </summary>
            Private _InsideOfTheStack As Boolean
            ''' <summary>
            ''' FileIO reads and writes this under the definition's key prefix, after the custom
            ''' rectangles.
            ''' </summary>
            Private _chg_Viewport As New Module_Eyeshot.clsEntityChange_Collection

            Public Property Number() As Integer
                Get
                    Return _Number
                End Get
                Set(ByVal value As Integer)
                    _Number = value
                End Set
            End Property
            ''' <summary>Country of the structural shape table.</summary>
            Public Property Country() As String
                Get
                    Return _Country
                End Get
                Set(ByVal value As String)
                    _Country = value
                End Set
            End Property
            ''' <summary>"FLAT", "CUSTOM", "ANGLE", "CHANNEL", "IBEAM" or "TEE".</summary>
            Public Property Shape() As String
                Get
                    Return _Shape
                End Get
                Set(ByVal value As String)
                    _Shape = value
                End Set
            End Property
            ''' <summary>How the shape is set on the shell, e.g. "Equal Angle w/ Leg Inward".</summary>
            Public Property Config() As String
                Get
                    Return _Config
                End Get
                Set(ByVal value As String)
                    _Config = value
                End Set
            End Property
            Public Property Size() As String
                Get
                    Return _Size
                End Get
                Set(ByVal value As String)
                    _Size = value
                End Set
            End Property
            Public Property Material() As String
                Get
                    Return _Material
                End Get
                Set(ByVal value As String)
                    _Material = value
                End Set
            End Property
            ''' <summary>Radial depth of a flat bar ring (in).</summary>
            Public Property Flat_Depth() As Double
                Get
                    Return _Flat_Depth
                End Get
                Set(ByVal value As Double)
                    _Flat_Depth = value
                End Set
            End Property
            ''' <summary>Thickness of a flat bar ring (in).</summary>
            Public Property Flat_Thk() As Double
                Get
                    Return _Flat_Thk
                End Get
                Set(ByVal value As Double)
                    _Flat_Thk = value
                End Set
            End Property
            ''' <summary>Rectangles of a custom section, or Nothing.</summary>
            Public Property Custom() As Module_Rectangle.clsRectangle_Collection
                Get
                    Return _Custom
                End Get
                Set(ByVal value As Module_Rectangle.clsRectangle_Collection)
                    _Custom = value
                End Set
            End Property
            ''' <summary>Elevations (ft) the ring is placed at.</summary>
            Public Property Elevations() As ArrayList
                Get
                    Return _Elevations
                End Get
                Set(ByVal value As ArrayList)
                    _Elevations = value
                End Set
            End Property
            Public Property Shell_Width_Override() As Boolean
                Get
                    Return _Shell_Width_Override
                End Get
                Set(ByVal value As Boolean)
                    _Shell_Width_Override = value
                End Set
            End Property
            ''' <summary>Effective shell width used instead of the computed one (in).</summary>
            Public Property Shell_Width_Override_Value() As Double
                Get
                    Return _Shell_Width_Override_Value
                End Get
                Set(ByVal value As Double)
                    _Shell_Width_Override_Value = value
                End Set
            End Property
            Public Property InsideOfTheStack() As Boolean
                Get
                    Return _InsideOfTheStack
                End Get
                Set(ByVal value As Boolean)
                    _InsideOfTheStack = value
                End Set
            End Property
            ''' <summary>Edits made to the preview drawing.</summary>
            Public Property chg_Viewport() As Module_Eyeshot.clsEntityChange_Collection
                Get
                    Return _chg_Viewport
                End Get
                Set(ByVal value As Module_Eyeshot.clsEntityChange_Collection)
                    _chg_Viewport = value
                End Set
            End Property

            ''' <summary>
            ''' The parameters carry the field names, so inside this method each name means the
            ''' parameter, and each line copies a parameter through its property. Number,
            ''' Elevations, Flat_Depth, Flat_Thk and chg_Viewport are not touched here and must be
            ''' set separately.
            ''' </summary>
            Public Sub SetAll(ByVal _Country As String, ByVal _Shape As String, ByVal _Config As String, ByVal _Size As String,
                              ByVal _Material As String, ByVal _Custom As Module_Rectangle.clsRectangle_Collection,
                              ByVal _Shell_Width_Override As Boolean, ByVal _Shell_Width_Override_Value As Double,
                              ByVal _InsideOfTheStack As Boolean)
                Country = _Country
                Shape = _Shape
                Config = _Config
                Size = _Size
                Material = _Material
                Custom = _Custom
                Shell_Width_Override = _Shell_Width_Override
                Shell_Width_Override_Value = _Shell_Width_Override_Value
                InsideOfTheStack = _InsideOfTheStack
            End Sub

            ''' <summary>Short description of the ring, e.g. "L2X2X1/4 A-36" or "Flat 3 x 0.5 A-36".</summary>
            Public Function Stiff_Ring_Desc(ByVal Units As String) As String
                ' Shape is matched case-sensitively, so only upper-case names reach the FLAT and
                ' CUSTOM branches; any other shape prints its table size. For example, "CUSTOM"
                ' with an empty Size and Material "A-36" gives "Custom A-36", while Size "X1"
                ' gives "Custom X1 A-36". Setup uses this text as the ring's ID in the reports.
                Select Case Shape
                    Case "FLAT"
                        ' Flat depth and thickness are held in inches and formatted through
                        ' Unit_Len for the requested Units.
                        Return "Flat " & MecaUnits.Unit_Len.SendStrToForm(Flat_Depth, Units, True, False) & " x " &
                            MecaUnits.Unit_Len.SendStrToForm(Flat_Thk, Units, True, False) & " " & Material
                    Case "CUSTOM"
                        Return "Custom " & If(Size = "", "", Size & " ") & Material
                    Case Else
                        Return Size & " " & Material
                End Select
            End Function

            ''' <summary>
            ''' MemberwiseClone copies every field by value or reference. Custom and Elevations then
            ''' get their own collections, so editing the copy's rectangles or elevation list does
            ''' not reach the original. chg_Viewport remains shared between the two objects.
            ''' </summary>
            Public Function Clone() As clsStiffener
                Dim Inst As clsStiffener = DirectCast(Me.MemberwiseClone, clsStiffener)
                If Custom IsNot Nothing Then Inst.Custom = Custom.Clone
                If Elevations IsNot Nothing Then Inst.Elevations = CType(Elevations.Clone, ArrayList)
                Return Inst
            End Function
        End Class

        ''' <summary>
        ''' Ordered list of ring definitions. The first one is also the definition placed at cone
        ''' junctions when Cone is set.
        ''' </summary>
        Public Class clsStiffener_Collection
            Inherits CollectionBase

            ''' <summary>
            ''' Read by Setup only when the collection holds at least one definition and diameters
            ''' are given.
            ''' </summary>
            Private _Cone As Boolean

            ''' <summary>True when rings are also placed at the cone junctions.</summary>
            Public Property Cone() As Boolean
                Get
                    Return _Cone
                End Get
                Set(ByVal value As Boolean)
                    _Cone = value
                End Set
            End Property

            ''' <summary>
            ''' Builds a definition from its parts and numbers it one past the current count, so
            ''' definitions added only through this overload are numbered 1, 2, 3 in order. A
            ''' Nothing elevation list becomes an empty one, so code looping over Elevations finds a
            ''' list.
            ''' </summary>
            Public Sub Add(ByVal Country As String, ByVal Shape As String, ByVal Config As String, ByVal Size As String, ByVal Material As String,
                           ByVal Custom As Module_Rectangle.clsRectangle_Collection, ByVal Elevations As ArrayList,
                           ByVal Shell_Width_Override As Boolean, ByVal Shell_Width_Override_Value As Double, ByVal InsideOfTheStack As Boolean)
                Dim Inst As New clsStiffener
                Inst.SetAll(Country, Shape, Config, Size, Material, Custom, Shell_Width_Override, Shell_Width_Override_Value, InsideOfTheStack)
                Inst.Elevations = If(Elevations, New ArrayList)
                Inst.Number = List.Count + 1
                List.Add(Inst)
            End Sub

            ''' <summary>
            ''' Adds the definition as it is, keeping its Number; Clone relies on this so the copied
            ''' numbers survive.
            ''' </summary>
            Public Sub Add(ByVal Inst As clsStiffener)
                List.Add(Inst)
            End Sub

            ''' <summary>
            ''' Zero-based position in the list, not the definition's Number.
            ''' </summary>
            Default Public ReadOnly Property Item(ByVal index As Integer) As clsStiffener
                Get
                    Return CType(List.Item(index), clsStiffener)
                End Get
            End Property

            ''' <summary>
            ''' Deep copy: each definition is cloned and added with its own Number kept, and Cone is
            ''' carried over.
            ''' </summary>
            Public Function Clone() As clsStiffener_Collection
                Dim Inst As New clsStiffener_Collection
                Inst.Cone = Cone
                For Each S As clsStiffener In List
                    Inst.Add(S.Clone)
                Next
                Return Inst
            End Function

            ''' <summary>
            ''' Reads or writes the ring definitions with their elevations. When extracting the
            ''' part between BotEl and TopEl only the elevations in it are written, measured from
            ''' BotEl.
            ''' </summary>
            Public Sub FileIO(ByVal Variable As String, ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter,
                              ByVal ReadOrWrite As String, ByVal Extract As Boolean, ByVal TopEl As Double, ByVal BotEl As Double)
                ' Each LineIO call pairs a key with a variable and a default, and fills the
                ' variable in READ mode or writes it otherwise. Every key is the prefix Variable
                ' followed by a fixed suffix, so writing and reading must use the same prefix.
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_StiffRing_Cone", _Cone, False)
                Dim Cnt As Integer = List.Count
                ' When writing, Cnt is the list size; when reading, the stored count replaces it,
                ' with 0 as the default.
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Variable & "_StiffRing_Count", Cnt, 0)
                ' The list is emptied only when reading, after the count is known, and is refilled
                ' at the end of each pass.
                If ReadOrWrite = "READ" Then List.Clear()
                For i As Integer = 0 To Cnt - 1
                    ' Writing works on the existing definition by position; reading fills a fresh
                    ' definition that is added at the end of the pass.
                    Dim S As clsStiffener = If(ReadOrWrite = "READ", New clsStiffener, Item(i))
                    ' Every key of definition i starts with this prefix, so entries of different
                    ' definitions, and of different callers' prefixes, do not collide.
                    Dim K As String = Variable & "_StiffRing_" & MecaGeneral.StrInt(i) & "_"
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Number", S.Number, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Country", S.Country, "American")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Shape", S.Shape, "FLAT")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Config", S.Config, "Not Applicable")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Size", S.Size, "")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Material", S.Material, "A-36")
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Flat_Depth", S.Flat_Depth, 3)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Flat_Thk", S.Flat_Thk, 0.5)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Shell_Width_Override", S.Shell_Width_Override, False)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Shell_Width_Override_Value", S.Shell_Width_Override_Value, 0)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "InsideOfTheStack", S.InsideOfTheStack, False)
                    ' Elevations
                    Dim Els As New ArrayList
                    ' Els is built only when writing. With Extract, only elevations between BotEl
                    ' and TopEl inclusive are kept, each shifted down by BotEl. For example, 10,
                    ' 40 and 70 with BotEl 30 and TopEl 60 write a single elevation, 10. When
                    ' reading, Els stays empty and the stored count replaces NEl below.
                    If ReadOrWrite = "WRITE" Then
                        For Each E As Object In S.Elevations
                            Dim El As Double = Val(E)
                            If Not Extract Then
                                Els.Add(El)
                            ElseIf El <= TopEl And El >= BotEl Then
                                Els.Add(El - BotEl)
                            End If
                        Next
                    End If
                    Dim NEl As Integer = Els.Count
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Elev_Count", NEl, 0)
                    If ReadOrWrite = "READ" Then S.Elevations = New ArrayList
                    For j As Integer = 0 To NEl - 1
                        ' When reading, 0 is only a placeholder that LineIO overwrites with the
                        ' stored elevation.
                        Dim El As Double = If(ReadOrWrite = "WRITE", CDbl(Els(j)), 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Elev_" & MecaGeneral.StrInt(j), El, 0)
                        If ReadOrWrite = "READ" Then S.Elevations.Add(El)
                    Next
                    ' Custom rectangles
                    Dim NRect As Integer = If(S.Custom Is Nothing, 0, S.Custom.Count)
                    MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K & "Custom_Count", NRect, 0)
                    If ReadOrWrite = "READ" And NRect > 0 Then S.Custom = New Module_Rectangle.clsRectangle_Collection
                    For j As Integer = 0 To NRect - 1
                        ' Rectangles are written from S.Custom by position and read into fresh
                        ' rectangles; each uses the definition prefix extended by the rectangle
                        ' index.
                        Dim R As Module_Rectangle.clsRectangle = If(ReadOrWrite = "READ", New Module_Rectangle.clsRectangle, S.Custom(j))
                        Dim K2 As String = K & "Custom_" & MecaGeneral.StrInt(j) & "_"
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K2 & "Desc", R.Desc, "")
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K2 & "Dx", R.Dx, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K2 & "Dy", R.Dy, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K2 & "Xc", R.Xc, 0)
                        MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, K2 & "Yc", R.Yc, 0)
                        If ReadOrWrite = "READ" Then S.Custom.Add(R)
                    Next
                    ' Viewport edits use the same definition prefix K, so they stay with their
                    ' definition.
                    S.chg_Viewport.FileIO(K, objSR, objSW, ReadOrWrite)
                    ' A definition is added only after all its values, elevations and rectangles
                    ' have been read.
                    If ReadOrWrite = "READ" Then List.Add(S)
                Next
            End Sub

            ''' <summary>
            ''' Reads the rings of an old (v5295) file: section "=stiffening rings", a count and per
            ''' ring: shape, size, flat depth, flat thickness, then its number of elevations and
            ''' the elevations.
            ''' </summary>
            Public Sub FileIO_v5295(ByVal filename As String, ByVal VersionNumber As Integer)
                ' The section arrives as a list of strings. A missing or empty section leaves the
                ' current list untouched, because the exit comes before List.Clear.
                Dim V As List(Of String) = Meca_RefElevs.Read_v5295_Section(filename, "stiffening rings")
                If V Is Nothing OrElse V.Count = 0 Then Exit Sub
                ' V(0) is the ring count, and k walks the values after it; Val gives 0 for text
                ' that is not a number.
                Dim Cnt As Integer = CInt(Val(V(0)))
                Dim k As Integer = 1
                List.Clear()
                For i As Integer = 0 To Cnt - 1
                    ' Each ring needs five values, at k to k+4, and reading stops at the first
                    ' ring without them. With 6 values and a count of 1, k is 1 and k+4 is 5, the
                    ' last index, so that ring is read.
                    If k + 4 > V.Count - 1 Then Exit For
                    Dim S As New clsStiffener
                    S.Number = i + 1
                    ' Upper-cased so the case-sensitive shape checks in Stiff_Ring_Desc and
                    ' Setup_Rectangles match. Country, Config and Material keep their defaults,
                    ' and Number is the ring's 1-based position.
                    S.Shape = V(k).ToUpper
                    S.Size = V(k + 1)
                    S.Flat_Depth = Val(V(k + 2))
                    S.Flat_Thk = Val(V(k + 3))
                    Dim NEl As Integer = CInt(Val(V(k + 4)))
                    k += 5
                    ' Elevations past the end of V are dropped, so a truncated section still
                    ' yields the rings and elevations read so far.
                    For j As Integer = 0 To NEl - 1
                        If k > V.Count - 1 Then Exit For
                        S.Elevations.Add(Val(V(k)))
                        k += 1
                    Next
                    List.Add(S)
                Next
            End Sub

            ''' <summary>Report of the ring definitions and their elevations.</summary>
            Public Function Generate_Output(ByRef TOC As MecaOutput.clsTOC_Collection, ByVal Units As String, ByVal Title As String) As MecaOutput.clsOutput_Collection
                Dim Out As New MecaOutput.clsOutput_Collection
                ' With no definitions, the result is an empty output with no table.
                If List.Count = 0 Then Return Out
                Dim L_Num As New ArrayList, L_Desc As New ArrayList, L_Cfg As New ArrayList, L_El As New ArrayList
                ' One row per definition in list order. The elevation column lists only positive
                ' elevations, in their stored order, joined with commas.
                For Each S As clsStiffener In List
                    L_Num.Add(S.Number)
                    L_Desc.Add(S.Stiff_Ring_Desc(Units))
                    L_Cfg.Add(S.Config & If(S.InsideOfTheStack, ", inside", ""))
                    Dim Els As New List(Of String)
                    For Each E As Object In S.Elevations
                        If Val(E) > 0 Then Els.Add(MecaUnits.Unit_Elev.SendStrToForm(Val(E), Units, False, True))
                    Next
                    L_El.Add(String.Join(", ", Els))
                Next
                Dim Tab As New MecaTables.clsTableData
                With Tab
                    .Cols.AddCol("No", "", MecaUnits.Unit_Integer, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Num, "ENGLISH", Units)
                    .Cols.AddCol("Stiffener", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, L_Desc, "ENGLISH", Units)
                    .Cols.AddCol("Config", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, L_Cfg, "ENGLISH", Units)
                    .Cols.AddCol("Elevations", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, L_El, "ENGLISH", Units)
                    ' The first title text is Title indented by four spaces; the second is Title
                    ' followed by a colon.
                    .SetAll("    " & Title, Title & ":", "", 4, 80, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, True)
                End With
                Out.AddTable(Tab)
                Out.AddBlank()
                Return Out
            End Function
        End Class

        ''' <summary>
        ''' One ring at one elevation. Setup fills Elevation, Dia, Thk, CA, Ring_Type and
        ''' Rectangles, and afterwards computes Stiffener_Spacing.
        ''' </summary>
        Public Class clsRiserStiffeningRing
            Private _Elevation As Double
            ''' <summary>
            ''' Starts as a default flat-bar definition, so a ring built with New gets a 3 × 0.5 in
            ''' flat section once Setup_Rectangles runs.
            ''' </summary>
            Private _Stiffener As New clsStiffener
            Private _Dia As Double
            Private _Thk As Double
            Private _CA As Double
            Private _Stiff_Ring_ID As String = ""
            ''' <summary>
            ''' Setup and Wt_COG compare this with "Stiffen" exactly; only such rings are weighed,
            ''' and only they replace another ring at the same elevation.
            ''' </summary>
            Private _Ring_Type As String = "Stiffen"
            Private _Stiffener_Spacing As Double
            ''' <summary>
            ''' The ring's section on its own, in inches, with X = 0 at the shell face. SectProp
            ''' adds the shell strip to a copy, and rebuilds this collection when it is empty.
            ''' </summary>
            Private _Rectangles As New Module_Rectangle.clsRectangle_Collection
            Private _Dim_Collection As New Module_Eyeshot.clsLinearDimCollection

            ''' <summary>Elevation of the ring (ft).</summary>
            Public Property Elevation() As Double
                Get
                    Return _Elevation
                End Get
                Set(ByVal value As Double)
                    _Elevation = value
                End Set
            End Property
            Public Property Stiffener() As clsStiffener
                Get
                    Return _Stiffener
                End Get
                Set(ByVal value As clsStiffener)
                    _Stiffener = value
                End Set
            End Property
            ''' <summary>Outside diameter of the shell at the ring (in).</summary>
            Public Property Dia() As Double
                Get
                    Return _Dia
                End Get
                Set(ByVal value As Double)
                    _Dia = value
                End Set
            End Property
            ''' <summary>Shell thickness at the ring (in).</summary>
            Public Property Thk() As Double
                Get
                    Return _Thk
                End Get
                Set(ByVal value As Double)
                    _Thk = value
                End Set
            End Property
            ''' <summary>Corrosion allowance of the shell at the ring (in).</summary>
            Public Property CA() As Double
                Get
                    Return _CA
                End Get
                Set(ByVal value As Double)
                    _CA = value
                End Set
            End Property
            ''' <summary>What the ring is, for the reports.</summary>
            Public Property Stiff_Ring_ID() As String
                Get
                    Return _Stiff_Ring_ID
                End Get
                Set(ByVal value As String)
                    _Stiff_Ring_ID = value
                End Set
            End Property
            ''' <summary>"Stiffen" for a stiffening ring; "Flange", "Guy" or "Base" for other stiffening parts.</summary>
            Public Property Ring_Type() As String
                Get
                    Return _Ring_Type
                End Get
                Set(ByVal value As String)
                    _Ring_Type = value
                End Set
            End Property
            ''' <summary>Length of shell the ring stiffens (ft): half the distance to the rings above and below.</summary>
            Public Property Stiffener_Spacing() As Double
                Get
                    Return _Stiffener_Spacing
                End Get
                Set(ByVal value As Double)
                    _Stiffener_Spacing = value
                End Set
            End Property
            ''' <summary>Rectangles of the ring itself.</summary>
            Public Property Rectangles() As Module_Rectangle.clsRectangle_Collection
                Get
                    Return _Rectangles
                End Get
                Set(ByVal value As Module_Rectangle.clsRectangle_Collection)
                    _Rectangles = value
                End Set
            End Property
            ''' <summary>Dimensions of the ring section for its drawing.</summary>
            Public Property Dim_Collection() As Module_Eyeshot.clsLinearDimCollection
                Get
                    Return _Dim_Collection
                End Get
                Set(ByVal value As Module_Eyeshot.clsLinearDimCollection)
                    _Dim_Collection = value
                End Set
            End Property
            ''' <summary>
            ''' False when the ring has no definition.
            ''' </summary>
            Public ReadOnly Property InsideOfTheStack() As Boolean
                Get
                    Return Stiffener IsNot Nothing AndAlso Stiffener.InsideOfTheStack
                End Get
            End Property

            ''' <summary>
            ''' Uses the same parameter shadowing as clsStiffener.SetAll. CA, Ring_Type and the
            ''' rectangles are not set here; Setup assigns them right after the call.
            ''' </summary>
            Public Sub SetAll(ByVal _Elevation As Double, ByVal _Stiffener As clsStiffener, ByVal _Dia As Double, ByVal _Thk As Double, ByVal _Stiff_Ring_ID As String)
                Elevation = _Elevation
                Stiffener = _Stiffener
                Dia = _Dia
                Thk = _Thk
                Stiff_Ring_ID = _Stiff_Ring_ID
            End Sub

            ''' <summary>
            ''' Width of shell acting with the ring (in): 1.56·√(R·t), or the override of the
            ''' stiffener.
            ''' </summary>
            Public Function Effective_Shell_Width(Optional ByVal Corroded As Boolean = False) As Double
                ' The override is returned first, so corrosion has no effect on it. Otherwise R is
                ' half the outside diameter and t is the shell thickness, less CA when corroded.
                ' Dia 60 and Thk 0.5 give 1.56·√(30·0.5) ≈ 6.04 in; corroded with CA 0.125,
                ' 1.56·√(30·0.375) ≈ 5.23 in.
                If Stiffener IsNot Nothing AndAlso Stiffener.Shell_Width_Override Then Return Stiffener.Shell_Width_Override_Value
                Dim t As Double = Thk - If(Corroded, CA, 0)
                ' A shell fully consumed by corrosion, or an unset diameter, gives 0, and SectProp
                ' then adds no shell strip.
                If t <= 0 Or Dia <= 0 Then Return 0
                Return 1.56 * Math.Sqrt(Dia / 2 * t)
            End Function

            ''' <summary>Radial width of the ring (m).</summary>
            Public Function CICIND_Br_RingWidth() As Double
                ' Takes the outermost X of the rectangles, measured from the shell face in inches,
                ' and converts it to metres. Starting at 0 means the result is never negative, and
                ' an empty section gives 0. A 3 in flat bar centred at X 1.5 gives 3 in, which is
                ' 0.0762 m.
                Dim W As Double = 0
                For Each R As Module_Rectangle.clsRectangle In Rectangles
                    W = Math.Max(W, R.Xc + R.Dx / 2)
                Next
                Return W * 0.0254
            End Function

            ''' <summary>
            ''' Builds the rectangles of the ring section from its stiffener: a flat bar, the
            ''' custom rectangles, or the structural shape set on the shell as its configuration
            ''' says.
            ''' </summary>
            Public Sub Setup_Rectangles(ByVal Corroded As Boolean, ByVal Units As String)
                ' A new collection is made on each call, so repeated calls do not pile up
                ' rectangles; Rects is a shorter name for the same collection.
                Rectangles = New Module_Rectangle.clsRectangle_Collection
                Dim Rects As Module_Rectangle.clsRectangle_Collection = Rectangles
                Dim S As clsStiffener = Stiffener
                ' Without a definition, the ring keeps an empty section and its previous
                ' dimensions.
                If S Is Nothing Then Exit Sub
                Select Case S.Shape
                    Case "FLAT"
                        ' A radial bar running from the shell face, X 0 to Flat_Depth, with its
                        ' thickness centred on Y = 0.
                        Rects.AddRect("Flat", S.Flat_Depth, S.Flat_Thk, S.Flat_Depth / 2, 0, 0, True)
                    Case "CUSTOM"
                        If S.Custom IsNot Nothing Then
                            For Each R As Module_Rectangle.clsRectangle In S.Custom
                                ' Each custom rectangle is copied, so later changes to the ring's
                                ' section leave the definition's rectangles as they were. A CUSTOM
                                ' definition whose Custom is Nothing, as Setup creates for flange,
                                ' guy and base rings, yields no rectangles.
                                Rects.Add(R.Clone)
                            Next
                        End If
                    Case Else
                        ' The shape table is set up on every call, and the shape is looked up by
                        ' the definition's Country and Size. Shape_Rectangles adds nothing when
                        ' the lookup gives Nothing.
                        Dim Shapes As New Meca_StrucShapes.clsShapes
                        Shapes.Setup_Shapes(False)
                        Dim Sh As Meca_StrucShapes.clsStrucShape = Shapes.StrucShape(S.Country, S.Size, 0, 0)
                        Shape_Rectangles(Rects, S.Shape, S.Config, Sh)
                End Select
                ' Dimensions of the overall section for the drawing.
                Dim_Collection = New Module_Eyeshot.clsLinearDimCollection
                If Rects.Count > 0 Then
                    ' Bounding box of all rectangles. For a 3 × 0.5 flat bar, X runs 0 to 3 and Y
                    ' runs −0.25 to 0.25, so W is 3, H is 0.5 and the text height is 0.3.
                    Dim X1 As Double = Double.MaxValue, X2 As Double = Double.MinValue, Y1 As Double = Double.MaxValue, Y2 As Double = Double.MinValue
                    For Each R As Module_Rectangle.clsRectangle In Rects
                        X1 = Math.Min(X1, R.Xc - R.Dx / 2) : X2 = Math.Max(X2, R.Xc + R.Dx / 2)
                        Y1 = Math.Min(Y1, R.Yc - R.Dy / 2) : Y2 = Math.Max(Y2, R.Yc + R.Dy / 2)
                    Next
                    Dim W As Double = X2 - X1, H As Double = Y2 - Y1
                    Dim Txt_Ht As Single = CSng(Math.Max(W, H) / 10)
                    Dim Dim_H As New Module_Eyeshot.clsLinearDim
                    Dim Dim_V As New Module_Eyeshot.clsLinearDim
                    ' Horizontal dimension along the top edge, with its text W/4 above that edge
                    ' (at Y 1.0 for the flat bar); the label is W formatted for Units.
                    Dim_H.SetAll(devDept.Geometry.Plane.XY, New devDept.Geometry.Point3D(X1, Y2), New devDept.Geometry.Point3D(X2, Y2),
                                 New devDept.Geometry.Point3D((X1 + X2) / 2, Y2 + W / 4), MecaUnits.Unit_Len.SendStrToForm(W, Units, True, False), 0, Txt_Ht)
                    ' Vertical dimension along the right edge, with its text W/4 to its right, at
                    ' X 3.75 for the flat bar. Both dimension offsets use W, not H.
                    Dim_V.SetAll(devDept.Geometry.Plane.XY, New devDept.Geometry.Point3D(X2, Y2), New devDept.Geometry.Point3D(X2, Y1),
                                 New devDept.Geometry.Point3D(X2 + W / 4, (Y1 + Y2) / 2), MecaUnits.Unit_Len.SendStrToForm(H, Units, True, False), 0, Txt_Ht)
                    Dim_Collection.Add(Dim_H)
                    Dim_Collection.Add(Dim_V)
                End If
            End Sub

            ''' <summary>
            ''' Section of the ring with the effective width of shell (corroded or not), centred
            ''' on the ring's centroid height.
            ''' </summary>
            Public Function SectProp(ByVal Corroded As Boolean) As Module_Rectangle.clsRectangle_Collection
                ' An empty section is rebuilt first, with dimension labels in English units. For a
                ' ring whose definition yields no rectangles, the section stays empty and the
                ' result is the shell strip alone.
                If Rectangles Is Nothing OrElse Rectangles.Count = 0 Then Setup_Rectangles(Corroded, "ENGLISH")
                ' Works on a copy so the shell strip never enters the ring's own Rectangles, which
                ' Wt_COG uses for the ring's weight.
                Dim Sect As Module_Rectangle.clsRectangle_Collection = Rectangles.Clone
                Dim t As Double = Thk - If(Corroded, CA, 0)
                Dim We As Double = Effective_Shell_Width(Corroded)
                ' The shell strip is t thick radially and We tall. It lies just on the other side
                ' of X = 0, centred at −t/2, and is centred on the ring's combined centroid
                ' height. For the 3 × 0.5 flat on a 60 in, 0.5 in shell, the strip is 0.5 × 6.04
                ' at X −0.25, Y 0.
                If t > 0 And We > 0 Then Sect.AddRect("Shell", t, We, -t / 2, Rectangles.Comb_Yc, 0, True)
                Sect.Analyze()
                Return Sect
            End Function

            ''' <summary>
            ''' The copy gets its own Rectangles, while Stiffener and Dim_Collection stay shared
            ''' with the original.
            ''' </summary>
            Public Function Clone() As clsRiserStiffeningRing
                Dim Inst As clsRiserStiffeningRing = DirectCast(Me.MemberwiseClone, clsRiserStiffeningRing)
                Inst.Rectangles = Rectangles.Clone
                Return Inst
            End Function
        End Class

        ''' <summary>
        ''' Rectangles of a rolled shape set on the shell face (X = 0), X outward, Y along the
        ''' stack. D is the depth, Bf the flange width, Tw and Tf the web and flange thicknesses.
        ''' </summary>
        Friend Sub Shape_Rectangles(ByVal Rects As Module_Rectangle.clsRectangle_Collection, ByVal Shape As String, ByVal Config As String,
                                    ByVal Sh As Meca_StrucShapes.clsStrucShape)
            ' Nothing is added when no shape is given.
            If Sh Is Nothing Then Exit Sub
            Dim D As Double = Sh.D, Bf As Double = Sh.Bf
            ' When the table gives only one of the two thicknesses, that value is used for both.
            Dim Tw As Double = If(Sh.Tw > 0, Sh.Tw, Sh.Tf), Tf As Double = If(Sh.Tf > 0, Sh.Tf, Sh.Tw)
            ' A shape without a positive depth, width and thickness adds nothing.
            If D <= 0 Or Bf <= 0 Or Tw <= 0 Then Exit Sub
            ' Config is compared upper-cased, so its keywords match in any case; Shape must
            ' already be upper case.
            Dim Cfg As String = Config.ToUpper
            Select Case Shape
                Case "ANGLE"
                    ' The leg named inward lies against the shell, the other stands out radially.
                    Dim Long_ As Double = Math.Max(D, Bf), Short_ As Double = Math.Min(D, Bf), t As Double = Tw
                    Dim L_Vert As Double, L_Rad As Double, Outward As Boolean
                    ' "SHORT LEG" puts the short leg along the shell and the long leg radially;
                    ' otherwise the long leg runs along the shell.
                    If Cfg.Contains("SHORT LEG") Then
                        L_Vert = Short_ : L_Rad = Long_
                    Else
                        L_Vert = Long_ : L_Rad = Short_
                    End If
                    Outward = Cfg.Contains("OUTWARD")
                    If Outward Then
                        L_Rad = If(Cfg.Contains("SHORT LEG"), Long_, Short_)
                        L_Vert = If(Cfg.Contains("SHORT LEG"), Short_, Long_)
                        ' With OUTWARD, the radial leg starts at the shell face (X 0 to L_Rad −
                        ' t), and the other leg stands at its outer end, from X L_Rad − t to
                        ' L_Rad.
                        Rects.AddRect("Angle Leg", L_Rad - t, t, (L_Rad - t) / 2, t / 2, 0, True)
                        Rects.AddRect("Angle Leg", t, L_Vert, L_Rad - t / 2, L_Vert / 2, 0, True)
                    Else
                        ' For example, D 4, Bf 3 and t 0.25 give a 0.25 × 4 leg at X 0.125, Y 2
                        ' and a 2.75 × 0.25 leg at X 1.625, Y 0.125. The angle then spans X 0 to 3
                        ' and Y 0 to 4; angle rectangles rise from Y = 0 instead of being centred
                        ' on it.
                        Rects.AddRect("Angle Leg", t, L_Vert, t / 2, L_Vert / 2, 0, True)
                        Rects.AddRect("Angle Leg", L_Rad - t, t, t + (L_Rad - t) / 2, t / 2, 0, True)
                    End If
                Case "CHANNEL"
                    If Cfg.Contains("HARD") Then
                        ' Web in the plane of the ring, flanges standing along the shell at both ends.
                        Rects.AddRect("Web", D - 2 * Tf, Tw, D / 2, Tw / 2, 0, True)
                        Rects.AddRect("Flange", Tf, Bf, Tf / 2, Bf / 2, 0, True)
                        Rects.AddRect("Flange", Tf, Bf, D - Tf / 2, Bf / 2, 0, True)
                    ElseIf Cfg.Contains("INWARD") Then
                        ' Web outermost, flanges reaching back to the shell.
                        Rects.AddRect("Web", Tw, D, Bf - Tw / 2, 0, 0, True)
                        ' For example, with Bf 2 and Tw 0.3, the web spans X 1.7 to 2, and each
                        ' flange runs from X 0 to 1.7 at the top or bottom of depth D.
                        Rects.AddRect("Flange", Bf - Tw, Tf, (Bf - Tw) / 2, D / 2 - Tf / 2, 0, True)
                        Rects.AddRect("Flange", Bf - Tw, Tf, (Bf - Tw) / 2, -D / 2 + Tf / 2, 0, True)
                    Else
                        ' Web against the shell, flanges standing out.
                        Rects.AddRect("Web", Tw, D, Tw / 2, 0, 0, True)
                        ' The flanges run from the back of the web, at X Tw, out to Bf, at the top
                        ' and bottom of the depth.
                        Rects.AddRect("Flange", Bf - Tw, Tf, Tw + (Bf - Tw) / 2, D / 2 - Tf / 2, 0, True)
                        Rects.AddRect("Flange", Bf - Tw, Tf, Tw + (Bf - Tw) / 2, -D / 2 + Tf / 2, 0, True)
                    End If
                Case "IBEAM"
                    ' HARD sets the web radially between flanges at X 0 to Tf and X D − Tf to D,
                    ' all centred on Y = 0. Otherwise the web lies along the stack at X Bf/2, and
                    ' the flanges run radially from X 0 to Bf at top and bottom.
                    If Cfg.Contains("HARD") Then
                        Rects.AddRect("Web", D - 2 * Tf, Tw, D / 2, 0, 0, True)
                        Rects.AddRect("Flange", Tf, Bf, Tf / 2, 0, 0, True)
                        Rects.AddRect("Flange", Tf, Bf, D - Tf / 2, 0, 0, True)
                    Else
                        Rects.AddRect("Web", Tw, D - 2 * Tf, Bf / 2, 0, 0, True)
                        Rects.AddRect("Flange", Bf, Tf, Bf / 2, D / 2 - Tf / 2, 0, True)
                        Rects.AddRect("Flange", Bf, Tf, Bf / 2, -D / 2 + Tf / 2, 0, True)
                    End If
                Case "TEE"
                    If Cfg.Contains("INWARD") Then
                        ' Web from the shell, flange at its outer end.
                        Rects.AddRect("Web", D - Tf, Tw, (D - Tf) / 2, 0, 0, True)
                        ' The flange occupies X D − Tf to D, so the tee reaches D from the shell
                        ' face.
                        Rects.AddRect("Flange", Tf, Bf, D - Tf / 2, 0, 0, True)
                    Else
                        ' Flange against the shell, web standing out.
                        Rects.AddRect("Flange", Tf, Bf, Tf / 2, 0, 0, True)
                        ' The web runs from X Tf out to D, beyond the flange lying on the shell.
                        Rects.AddRect("Web", D - Tf, Tw, Tf + (D - Tf) / 2, 0, 0, True)
                    End If
                Case Else
                    ' Any other shape: a solid bar of its depth and width.
                    Rects.AddRect(Shape, D, Bf, D / 2, 0, 0, True)
            End Select
        End Sub

        ''' <summary>
        ''' Rings of the stack, in the order Setup leaves them: from the top down.
        ''' </summary>
        Public Class clsRiserStiffeningRing_Collection
            Inherits CollectionBase

            Public Sub Add(ByVal Inst As clsRiserStiffeningRing)
                List.Add(Inst)
            End Sub

            ''' <summary>
            ''' The index may be any value CInt accepts, and is a zero-based position.
            ''' </summary>
            Default Public ReadOnly Property Item(ByVal index As Object) As clsRiserStiffeningRing
                Get
                    Return CType(List.Item(CInt(index)), clsRiserStiffeningRing)
                End Get
            End Property

            ''' <summary>
            ''' Each ring is cloned, so the copy has its own rectangles but shares definitions with
            ''' the original.
            ''' </summary>
            Public Function Clone() As clsRiserStiffeningRing_Collection
                Dim Inst As New clsRiserStiffeningRing_Collection
                For Each R As clsRiserStiffeningRing In List
                    Inst.Add(R.Clone)
                Next
                Return Inst
            End Function

            ''' <summary>Elevations of the rings, from the top down.</summary>
            Public Function Arraylist_Elev() As ArrayList
                ' Returned in list order, which after Setup is descending elevation.
                Dim AL As New ArrayList
                For Each R As clsRiserStiffeningRing In List
                    AL.Add(R.Elevation)
                Next
                Return AL
            End Function

            ''' <summary>
            ''' Builds the rings of the stack, from the top down: the stiffening rings at their
            ''' elevations, and, as stiffening parts of the shell, the structural flanges
            ''' (IncludeFlanges), the guy levels (IncludeGuys) and the top of the base plate.
            ''' Each ring gets the shell at its elevation and the length of shell it stiffens;
            ''' each element gets the length between stiffeners (Ls) and its effective length for
            ''' buckling (Leff): twice the height above the highest guy level or base, or the
            ''' span between guy levels.
            ''' </summary>
            Public Sub Setup(ByVal StiffRings As clsStiffener_Collection, ByVal StrucFlanges As StrucFlanges.clsStrucFlange_Collection,
                             ByVal Stress As String, ByVal Guys As Module_Guys.clsGuySys,
                             ByVal Diameters As Riser_Diameters.clsDiameter_Collection, ByVal Thickness As Riser_Thickness.clsThickness_Collection,
                             ByVal Baseplate As Baseplate_Module.clsBaseplate, ByVal RisSupports As Module_Support.clsSupport_Collection,
                             ByVal RisElems As Riser_Elements.clsRisElem_Collection,
                             ByVal IncludeFlanges As Boolean, ByVal IncludeGuys As Boolean)
                ' The list is cleared first, so each call rebuilds the whole set.
                List.Clear()
                Dim Rings As New List(Of clsRiserStiffeningRing)
                ' Stack height in feet comes from the elements, or else from the first diameter
                ' entry's elevation. It bounds the ring elevations and the spacings of the top
                ' ring.
                Dim StackHt As Double = If(RisElems IsNot Nothing AndAlso RisElems.Count > 0, RisElems.StackHt, 0)
                If StackHt = 0 And Diameters IsNot Nothing AndAlso Diameters.Count > 0 Then StackHt = Diameters(0).Elevation
                ' Builds one ring at El. FindDia gives feet, so the result is multiplied by 12 for
                ' inches; thickness comes from FindThk and CA from the element at El. A ring
                ' without a definition gets an empty CUSTOM one, so its section starts empty.
                ' Rectangles are built uncorroded.
                Dim NewRing = Function(El As Double, S As clsStiffener, ID As String, Type As String) As clsRiserStiffeningRing
                                  Dim R As New clsRiserStiffeningRing
                                  Dim D As Double = 0, t As Double = 0
                                  If Diameters IsNot Nothing Then D = Diameters.FindDia(El, Thickness, False) * 12
                                  If Thickness IsNot Nothing Then t = Thickness.FindThk(El)
                                  R.SetAll(El, If(S, New clsStiffener With {.Shape = "CUSTOM"}), D, t, ID)
                                  R.Ring_Type = Type
                                  If RisElems IsNot Nothing AndAlso RisElems.Count > 0 Then R.CA = RisElems.FindElem(El).CA
                                  R.Setup_Rectangles(False, "ENGLISH")
                                  Return R
                              End Function
                If StiffRings IsNot Nothing Then
                    For Each S As clsStiffener In StiffRings
                        If S.Elevations Is Nothing Then Continue For
                        For Each E As Object In S.Elevations
                            Dim El As Double = Val(E)
                            ' The 0.001 ft tolerance keeps a ring at the very top despite
                            ' rounding; elevations at or below 0 are skipped. The definition's
                            ' description becomes the ring's ID.
                            If El > 0 And El <= StackHt + 0.001 Then Rings.Add(NewRing(El, S, S.Stiff_Ring_Desc("ENGLISH"), "Stiffen"))
                        Next
                    Next
                    ' Cone rings take the first definition and are placed at both ends of each
                    ' cone, when those ends have a positive elevation.
                    If StiffRings.Cone And StiffRings.Count > 0 And Diameters IsNot Nothing Then
                        For Each C As Riser_Diameters.clsCone In Diameters.Cones
                            For Each El As Double In New Double() {C.Elev_Top, C.Elev_Bot}
                                If El > 0 Then Rings.Add(NewRing(El, StiffRings(0), StiffRings(0).Stiff_Ring_Desc("ENGLISH"), "Stiffen"))
                            Next
                        Next
                    End If
                End If
                If IncludeFlanges And StrucFlanges IsNot Nothing Then
                    For Each F As StrucFlanges.clsStrucFlange In StrucFlanges
                        If F.Elev <= 0 Then Continue For
                        Dim R As clsRiserStiffeningRing = NewRing(F.Elev, Nothing, "Flange", "Flange")
                        ' The radial width is half the difference between the flange outside
                        ' diameter and the shell diameter, both in inches. For example, Dod 72 on
                        ' a 60 in shell gives 6: a 6 × 2·Tf rectangle from X 0 to 6, centred on
                        ' the elevation. Without a positive width or thickness, the flange ring
                        ' keeps an empty section.
                        Dim W As Double = (F.Dod - R.Dia) / 2
                        If W > 0 And F.Tf > 0 Then R.Rectangles.AddRect("Flange", W, 2 * F.Tf, W / 2, 0, 0, True)
                        Rings.Add(R)
                    Next
                End If
                If IncludeGuys And Guys IsNot Nothing Then
                    For i As Integer = 0 To Guys.NumGuys - 1
                        Dim El As Double = Guys.GuySets(i).Elev
                        ' Guy rings have no rectangles; they split the shell into stiffened
                        ' lengths but carry no weight.
                        If El > 0 Then Rings.Add(NewRing(El, Nothing, "Guy Lug", "Guy"))
                    Next
                End If
                If Baseplate IsNot Nothing AndAlso Baseplate.Type <> "None" AndAlso Baseplate.Type <> "" Then
                    Dim BPEl As Double = If(RisSupports IsNot Nothing, RisSupports.FindBaseplateEl, 0)
                    ' Top of the base plate: support elevation in feet, plus plate thickness and
                    ' Hg in inches over 12. For example, 0 + (1.5 + 10.5)/12 gives 1 ft. It must
                    ' lie strictly below the stack top.
                    Dim El As Double = BPEl + (Baseplate.Tb + Baseplate.Hg) / 12
                    If El > 0 And El < StackHt Then Rings.Add(NewRing(El, Nothing, "Baseplate", "Base"))
                End If
                ' From the top down, one ring per elevation (a stiffening ring wins over the others).
                Rings.Sort(Function(a, b) b.Elevation.CompareTo(a.Elevation))
                ' Rings at matching elevations, as judged by ElevMatch, collapse into one. A
                ' stiffening ring replaces a flange, guy or base ring already kept, but a
                ' stiffening ring already kept is never replaced.
                For Each R As clsRiserStiffeningRing In Rings
                    Dim Dup As Boolean = False
                    For k As Integer = 0 To List.Count - 1
                        If MecaFunctions.ElevMatch(Item(k).Elevation, R.Elevation) Then
                            If R.Ring_Type = "Stiffen" And Item(k).Ring_Type <> "Stiffen" Then List(k) = R
                            Dup = True
                        End If
                    Next
                    If Not Dup Then List.Add(R)
                Next
                ' Each ring stiffens half the span between its neighbours, with the stack top
                ' above the first ring and 0 below the last. StackHt 100 with rings at 80, 50 and
                ' 20 gives (100−50)/2 = 25, (80−20)/2 = 30 and (50−0)/2 = 25 ft.
                For i As Integer = 0 To List.Count - 1
                    Dim Up As Double = If(i = 0, StackHt, Item(i - 1).Elevation)
                    Dim Dn As Double = If(i = List.Count - 1, 0, Item(i + 1).Elevation)
                    Item(i).Stiffener_Spacing = (Up - Dn) / 2
                Next
                ' Without elements, only the rings and their spacings are set.
                If RisElems Is Nothing Then Exit Sub
                ' Lengths of the elements.
                Dim Bounds As New List(Of Double)
                ' Bounds run from the top down: the stack top, each ring, then 0.
                Bounds.Add(StackHt)
                For Each R As clsRiserStiffeningRing In List
                    Bounds.Add(R.Elevation)
                Next
                Bounds.Add(0)
                Dim GuyEls As New List(Of Double)
                If Guys IsNot Nothing Then
                    For i As Integer = 0 To Guys.NumGuys - 1
                        If Guys.GuySets(i).Elev > 0 Then GuyEls.Add(Guys.GuySets(i).Elev)
                    Next
                End If
                ' Zero, the base, is always a guy bound. After sorting in descending order,
                ' GuyEls(0) is the highest guy level, or 0 when there are no guys.
                GuyEls.Add(0)
                GuyEls.Sort()
                GuyEls.Reverse()
                For Each E As Riser_Elements.clsRisElem In RisElems
                    ' Each element is placed by its mid height, halfway between its elevation and
                    ' its bottom.
                    Dim Mid As Double = (E.Elev + RisElems.ElBot(E)) / 2
                    Dim Above As Double = StackHt, Below As Double = 0
                    ' Above is the nearest bound at or above Mid, and Below is the nearest one
                    ' under it. Bounds 100, 80, 50, 20 and 0 with an element from 60 to 40 (Mid
                    ' 50) give Above 50 and Below 20, so Ls is 30 ft.
                    For Each B As Double In Bounds
                        If B >= Mid And B < Above Then Above = B
                        If B < Mid And B > Below Then Below = B
                    Next
                    E.Ls = Above - Below
                    ' Above the highest guy, or anywhere when there are no guys, the element gets
                    ' twice the height of the top part: 200 ft for an unguyed 100 ft stack. Below
                    ' it, Leff is the span between the guy levels around Mid. With guys at 70 and
                    ' 40 on a 100 ft stack, Mid 85 gives 60 ft, Mid 55 gives 30 ft and Mid 20
                    ' gives 40 ft.
                    If Mid >= GuyEls(0) Then
                        E.Leff = 2 * (StackHt - GuyEls(0))
                    Else
                        Dim GA As Double = StackHt, GB As Double = 0
                        For Each G As Double In GuyEls
                            If G >= Mid And G < GA Then GA = G
                            If G < Mid And G > GB Then GB = G
                        Next
                        E.Leff = GA - GB
                    End If
                Next
            End Sub

            ''' <summary>
            ''' Weight and centre of gravity of the stiffening rings: ring section area times its
            ''' mean circumference times the density of steel. Each ring is added to RisMasses as
            ''' a dead joint load at its elevation.
            ''' </summary>
            Public Sub Wt_COG(ByRef Output As MecaOutput.clsOutput_Collection, ByRef Wt As Double, ByRef COG As Double,
                              ByVal Diameters As Riser_Diameters.clsDiameter_Collection, ByVal Thickness As Riser_Thickness.clsThickness_Collection,
                              ByRef RisMasses As MembJointLoads.clsRisMembJointLoad_Collection, ByVal Units As String,
                              ByRef TOC As MecaOutput.clsTOC_Collection)
                ' Both outputs start at 0 and stay 0 when no ring has area.
                Wt = 0
                COG = 0
                Dim L_ID As New ArrayList, L_El As New ArrayList, L_A As New ArrayList, L_Wt As New ArrayList
                For Each R As clsRiserStiffeningRing In List
                    ' Only stiffening rings are weighed; flange, guy and base rings are skipped.
                    If R.Ring_Type <> "Stiffen" Then Continue For
                    Dim Rects As Module_Rectangle.clsRectangle_Collection = R.Rectangles
                    Dim A As Double = Rects.Comb_Area
                    If A <= 0 Then Continue For
                    Dim D As Double = R.Dia
                    ' When Diameters is given, the diameter is looked up again at the ring's
                    ' elevation and converted from feet to inches.
                    If Diameters IsNot Nothing Then D = Diameters.FindDia(R.Elevation, Thickness, False) * 12
                    ' Rc is the radius of the ring's centroid. Outside, it is the outside radius
                    ' plus the centroid's X; inside, it is the outside radius less the shell
                    ' thickness and the centroid's X. For example, a 3 × 0.5 flat outside a 60 in
                    ' shell has A 1.5, Comb_Xc 1.5 and Rc 31.5, so its weight is 1.5 × 2π × 31.5 ×
                    ' 0.2836 ≈ 84.2 lb.
                    Dim Rc As Double = If(R.InsideOfTheStack, D / 2 - R.Thk - Rects.Comb_Xc, D / 2 + Rects.Comb_Xc)
                    Dim W As Double = A * 2 * Math.PI * Rc * Steel_Dens_lb_in3
                    Wt += W
                    COG += W * R.Elevation
                    L_ID.Add(R.Stiff_Ring_ID)
                    L_El.Add(R.Elevation)
                    L_A.Add(A)
                    L_Wt.Add(W)
                    ' When a collection is given, each weighed ring is also added to it as a dead
                    ' load at the ring's elevation.
                    If RisMasses IsNot Nothing Then RisMasses.AddJointLd("Stiffening Ring", R.Elevation, W, "Dead", W)
                Next
                ' COG becomes the weight-averaged elevation in feet.
                If Wt > 0 Then COG /= Wt
                ' Output is created even when no ring is weighed; in that case only the zero Wt
                ' and COG come back, with no table.
                If Output Is Nothing Then Output = New MecaOutput.clsOutput_Collection
                If L_El.Count = 0 Then Exit Sub
                ' The total row puts the COG in the elevation column and leaves the area cell
                ' blank.
                L_ID.Add("Total")
                L_El.Add(COG)
                L_A.Add("")
                L_Wt.Add(Wt)
                Dim Tab As New MecaTables.clsTableData
                With Tab
                    .Cols.AddCol("Ring", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, L_ID, "ENGLISH", Units)
                    .Cols.AddCol("Elev", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, L_El, "ENGLISH", Units)
                    .Cols.AddCol("Area", "", MecaUnits.Unit_Len_2, HorizontalAlignment.Right, HorizontalAlignment.Center, L_A, "ENGLISH", Units)
                    .Cols.AddCol("Weight", "", MecaUnits.Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Wt, "ENGLISH", Units)
                    .SetAll("", "", "", 4, 85, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, True, False, True, True)
                End With
                ' The weight and COG summary comes before the table.
                Output.AddWtCog("Stiffening Rings", Wt, COG, TOC)
                Output.AddTable(Tab)
                Output.AddBlank()
            End Sub

            ''' <summary>Report of the rings with their section properties.</summary>
            Public Function Generate_Output(ByVal Units As String, ByRef TOC As MecaOutput.clsTOC_Collection, ByVal Corroded As Boolean) As MecaOutput.clsOutput_Collection
                Dim Out As New MecaOutput.clsOutput_Collection
                If List.Count = 0 Then Return Out
                Dim L_El As New ArrayList, L_ID As New ArrayList, L_Type As New ArrayList, L_Sp As New ArrayList
                Dim L_We As New ArrayList, L_A As New ArrayList, L_I As New ArrayList, L_S As New ArrayList
                For Each R As clsRiserStiffeningRing In List
                    Dim Sect As Module_Rectangle.clsRectangle_Collection = R.SectProp(Corroded)
                    L_El.Add(R.Elevation)
                    L_ID.Add(R.Stiff_Ring_ID)
                    L_Type.Add(R.Ring_Type)
                    L_Sp.Add(R.Stiffener_Spacing)
                    ' The same effective width SectProp used for the shell strip, shown in its own
                    ' column.
                    L_We.Add(R.Effective_Shell_Width(Corroded))
                    L_A.Add(Sect.Comb_Area)
                    L_I.Add(Sect.Comb_Iy)
                    L_S.Add(Sect.Comb_Sy)
                Next
                Dim Tab As New MecaTables.clsTableData
                With Tab
                    .Cols.AddCol("Elev", "", MecaUnits.Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, L_El, "ENGLISH", Units)
                    .Cols.AddCol("Ring", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, L_ID, "ENGLISH", Units)
                    .Cols.AddCol("Type", "", MecaUnits.Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, L_Type, "ENGLISH", Units)
                    .Cols.AddCol("Spacing", "", MecaUnits.Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, L_Sp, "ENGLISH", Units)
                    .Cols.AddCol("Shell", "Width", MecaUnits.Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, L_We, "ENGLISH", Units)
                    .Cols.AddCol("Area", "", MecaUnits.Unit_Len_2, HorizontalAlignment.Right, HorizontalAlignment.Center, L_A, "ENGLISH", Units)
                    .Cols.AddCol("I", "", MecaUnits.Unit_Len_4, HorizontalAlignment.Right, HorizontalAlignment.Center, L_I, "ENGLISH", Units)
                    .Cols.AddCol("S", "", MecaUnits.Unit_Len_3, HorizontalAlignment.Right, HorizontalAlignment.Center, L_S, "ENGLISH", Units)
                    .AddNote("Section properties include the effective shell width 1.56*sqrt(R*t)" & If(Corroded, ", corroded.", "."))
                    .SetAll("    Stiffening Rings", "Stiffening Rings:", "", 4, 80, MecaGeneral.Font_Normal, MecaGeneral.Font_Normal, True, False, True, True, True)
                End With
                Out.AddTable(Tab)
                Out.AddBlank()
                Return Out
            End Function
        End Class

    End Module
End Namespace
