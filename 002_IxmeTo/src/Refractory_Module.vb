' Stores bands of refractory or insulation lining, each with an elevation range, thickness,
' density, location and support type, and turns them into saved data, weights and report tables.
' clsRefractory_Collection keeps the records in its inherited List. FileIO exchanges them as keyed
' lines through LineIO and can clip them to an elevation window, while FileIO_v5295 and
' findkeyword import them from an older keyword-delimited text file. WT_COG walks each band over
' the riser elements it covers, adding up weight and moment, marking elements as lined and
' registering per-foot dead loads, then reports a weight/COG line and a detail table.
Imports MecaLibrary
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables

''' <summary>
''' Class containing Refractory insulation data and reporting services.
''' </summary>
Public Module Refractory_Module

    ''' <summary>
    ''' Support values. The report notes written by Generate_Output say Linear spreads the dead load
    ''' evenly, Bottom carries it at the bottom elevation and Other carries it at Support_Level.
    ''' FileIO passes Linear as the default for the SUPPORT key.
    ''' </summary>
    Public Const Refrac_Sup_Linear = "Linear"
    Public Const Refrac_Sup_Other = "Other"
    Public Const Refrac_Sup_Bottom = "Bottom"

    ''' <summary>
    ''' Location values. WT_COG compares Location to External exactly, so every other value,
    ''' Internal included, is weighed as a lining inside the riser wall.
    ''' </summary>
    Public Const Refrac_Loc_Int = "Internal"
    Public Const Refrac_Loc_Ext = "External"

    ''' <summary>
    ''' One lining band. Elevations, thickness and density are Single, so the Double values handed
    ''' to Add are narrowed when they are assigned.
    ''' </summary>
    Public Class clsRefractory

        Public Property Desc As String
        Public Property Top_Elev As Single
        Public Property Bot_Elev As Single
        Public Property Thickness As Single
        Public Property Density As Single
        Public Property Location As String
        Public Property Support As String
        Public Property Support_Level As Double

        ''' <summary>
        ''' Fills every property in one call, in the order the collection overloads pass them. No
        ''' checks are made, so Top_Elev can end up below Bot_Elev.
        ''' </summary>
        Sub Add(ByVal _Desc As String, ByVal _Top_Elev As Double, ByVal _Bot_Elev As Double, ByVal _Thickness As Double, ByVal _Density As Double, _
                ByVal _Location As String, ByVal _Support As String, ByVal _Support_Level As Double)

            Desc = _Desc
            Top_Elev = _Top_Elev
            Bot_Elev = _Bot_Elev
            Thickness = _Thickness
            Density = _Density
            Location = _Location
            Support = _Support
            Support_Level = _Support_Level

        End Sub

        ''' <summary>
        ''' Always returns 0; per-foot weights are worked out in WT_COG instead.
        ''' </summary>
        Function Wt_Uni() As Double
            Return 0

        End Function

    End Class


    ''' <summary>
    ''' Typed wrapper over CollectionBase. Records live in the inherited List and are read back as
    ''' clsRefractory by Item, FileIO, WT_COG and the report methods.
    ''' </summary>
    Public Class clsRefractory_Collection
        Inherits CollectionBase

        Public Elev_Adj As Double

        ''' <summary>
        ''' Scratch text shared between calls of findkeyword. They hold the last line read and its
        ''' trimmed forms, so they only mean something during a scan.
        ''' </summary>
        Private firstTwoChars As String
        Private strippedline As String
        Private lastLine As String
        Private line As String
        Private length As Short

        Sub Add(ByVal Inst As clsRefractory)

            List.Add(Inst)

        End Sub

        ''' <summary>
        ''' Builds a record and appends it through the single-object Add, so the argument order
        ''' matches clsRefractory.Add exactly.
        ''' </summary>
        Sub Add(ByVal _Desc As String, ByVal _Top_Elev As Double, ByVal _Bot_Elev As Double, ByVal _Thickness As Double, ByVal _Density As Double, _
                ByVal _Location As String, ByVal _Support As String, ByVal _Support_Level As Double)

            Dim i As New clsRefractory
            i.Add(_Desc, _Top_Elev, _Bot_Elev, _Thickness, _Density, _Location, _Support, _Support_Level)
            Add(i)

        End Sub

        ''' <summary>
        ''' Nine-argument form, used by Item to pad the list. The arguments go to clsRefractory.Add
        ''' by position: _Nom_Dia fills Top_Elev, _Qty fills Bot_Elev, _Thk fills Thickness,
        ''' _Insul_Thk fills Density, _Schedule fills Location, _Top_Elev fills Support and
        ''' _Bot_Elev fills Support_Level.
        ''' </summary>
        Sub Add(ByVal _Desc As String, ByVal _Nom_Dia As Double, ByVal _Qty As Double, ByVal _Thk As Double, ByVal _Insul_Thk As Double, _
                ByVal _Schedule As String, ByVal _Top_Elev As Double, ByVal _Bot_Elev As Double, Optional ByVal _Insul_Dens As Double = 11)

            Dim i As New clsRefractory
            i.Add(_Desc, _Nom_Dia, _Qty, _Thk, _Insul_Thk, _Schedule, _Top_Elev, _Bot_Elev)
            List.Add(i)

        End Sub

        ''' <summary>
        ''' An index outside 0 to Count-1 shows a message box instead of raising an error, so
        ''' callers get no signal that nothing was removed.
        ''' </summary>
        Sub Remove(ByVal index As Integer)
            If index > Count - 1 Or index < 0 Then
                System.Windows.Forms.MessageBox.Show("Index Not valid!")
            Else
                List.RemoveAt(index)
            End If
        End Sub

        Default Public ReadOnly Property Item(ByVal index As Integer) As clsRefractory
            Get
                ' When the index is exactly Count, one zero-valued record with an empty
                ' description is appended and returned. An index further past the end still fails
                ' inside List.Item.
                If index + 1 > List.Count Then    'way to clean up list!
                    Add("", 0, 0, 0, 0, 0, 0, 0, 0)
                End If
                Return List.Item(index)
            End Get
        End Property

        ''' <summary>
        ''' Reads or writes the whole list as keyed lines through LineIO, using
        ''' Variable_Refractory_NUM for the count and Variable_Refractory_n_FIELD for each field.
        ''' ReadOrWrite must be exactly READ or WRITE. With Extract set on a write, only bands that
        ''' overlap TopEl to BotEl are written, and their elevations are measured from BotEl.
        ''' </summary>
        Public Sub FileIO(ByVal Variable As String, ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal ReadOrWrite As String, Optional ByVal Extract As Boolean = False _
                          , Optional ByVal TopEl As Double = 0, Optional ByVal BotEl As Double = 0)
            'Choose whether reading or writing
            'Call one line READ/ WRITE once for each component
            Try

                ' Reading replaces the list rather than merging into it.
                If ReadOrWrite = "READ" Then
                    Me.Clear()
                End If

                Dim BaseModel As String
                Dim Model As String
                BaseModel = Variable & "_Refractory_NUM"
                Dim NumJoints As Integer
                NumJoints = List.Count
                Dim IndexArry As New ArrayList
                Dim j As Integer
                ' Builds one True/False flag per record, in list order, saying whether that record
                ' is written, and NumJoints becomes the count of True flags. Each Obj is the
                ' stored object, so the clipping below changes the records in the list itself.
                If Extract = True Then
                    NumJoints = 0
                    For Each Obj As clsRefractory In List
                        With Obj
                            ' Bands wholly above the window (bottom over TopEl) or wholly below it
                            ' (top under BotEl) are dropped. Example with TopEl 100 and BotEl 40:
                            ' a band from 150 to 110, or one from 30 to 10, gets False.
                            If .Bot_Elev > TopEl Then IndexArry.Add(False) : Continue For
                            If .Top_Elev < BotEl Then IndexArry.Add(False) : Continue For


                            ' Band spans the whole window. Its top becomes the window height, and
                            ' a bottom below BotEl becomes 0. Example: band 120 to 30 with window
                            ' 100 to 40 becomes 60 to 0.
                            If .Top_Elev >= TopEl And .Bot_Elev <= BotEl Then
                                'Both Top and Bottom within range
                                If .Top_Elev >= TopEl Then .Top_Elev = TopEl - BotEl
                                If .Bot_Elev < BotEl Then .Bot_Elev = BotEl - BotEl
                                IndexArry.Add(True)
                            ' Band starts above the window and ends inside it, so only the top is
                            ' clipped. Example: band 120 to 50 becomes 60 to 50, and the bottom
                            ' keeps its original value.
                            ElseIf .Top_Elev >= TopEl And .Bot_Elev > BotEl Then
                                'Only Top  within range
                                If .Top_Elev > TopEl Then .Top_Elev = TopEl - BotEl  'End points within range
                                IndexArry.Add(True)
                            ' Band starts inside the window and runs below it. The bottom is set
                            ' to 0 and the top is kept. Example: 80 to 30 becomes 80 to 0.
                            ElseIf .Top_Elev < TopEl And .Bot_Elev <= BotEl Then
                                'Only Bottom within Range
                                .Bot_Elev = BotEl - BotEl ' End points within range
                                IndexArry.Add(True)
                            ' A band wholly inside the window keeps its elevations.
                            ElseIf .Top_Elev <= TopEl And .Bot_Elev >= BotEl Then
                                'Component inside range
                                'End Points within Range
                                IndexArry.Add(True)
                            Else
                                IndexArry.Add(False)
                            End If

                            If IndexArry(IndexArry.Count - 1) = True Then
                                NumJoints += 1
                            End If

                        End With
                    Next

                End If
                ' Exchanges the record count under the _NUM key. On an extracting write this is
                ' the number of flagged bands, not List.Count.
                LineIO(objSR, objSW, ReadOrWrite, BaseModel, NumJoints, 0)

                ' Outside extraction every record is read or written, so one True flag is appended
                ' per record. The loop below indexes IndexArry by k and needs a flag for every
                ' position.
                If ReadOrWrite = "READ" Or (ReadOrWrite = "WRITE" And Extract = False) Then
                    For j = 0 To NumJoints - 1
                        IndexArry.Add(True)
                    Next
                End If

                ' j numbers only the records actually exchanged, so keys run 0, 1, 2 without gaps.
                ' Example: three records with the middle one outside the window are written as _0_
                ' and _1_. An extracting write walks all List.Count records and lets the flags
                ' choose.
                j = -1
                If ReadOrWrite = "WRITE" And Extract = True Then NumJoints = List.Count
                For k As Integer = 0 To NumJoints - 1

                    ' On READ a fresh record is filled by LineIO and appended at the end. On WRITE
                    ' it is replaced by the stored record.
                    Dim Objx As New clsRefractory

                    If ReadOrWrite = "WRITE" Then Objx = List.Item(k)

                    With Objx

                        If IndexArry(k) = True Then

                            j += 1
                            Model = Variable & "_Refractory_" & StrInt(j) & "_"

                            ' The last argument of each LineIO is the default for that field.
                            ' SUPPORT_LEVEL's default is .Bot_Elev as already exchanged, so
                            ' BOT_ELEV has to be handled before it.
                            LineIO(objSR, objSW, ReadOrWrite, Model & "DESCRIPTION", .Desc, "Lining")
                            LineIO(objSR, objSW, ReadOrWrite, Model & "TOP_ELEV", .Top_Elev, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Model & "BOT_ELEV", .Bot_Elev, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Model & "THICKNESS", .Thickness, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Model & "DENSITY", .Density, 0)
                            LineIO(objSR, objSW, ReadOrWrite, Model & "LOCATION", .Location, Refrac_Loc_Ext)
                            LineIO(objSR, objSW, ReadOrWrite, Model & "SUPPORT", .Support, Refrac_Sup_Linear)
                            LineIO(objSR, objSW, ReadOrWrite, Model & "SUPPORT_LEVEL", .Support_Level, .Bot_Elev)

                        End If

                    End With
                    If ReadOrWrite = "READ" Then Add(Objx)
                Next


            Catch ex As Exception
                Throw ex
            End Try

        End Sub


#Region " WT/COG "

        ''' <summary>
        ''' Works out the total refractory weight and centre of gravity over the riser elements and
        ''' returns them in Wt and COG. Output must already exist when the list is not empty,
        ''' because rows are added to it. Each visited riser element has its Lined flag set, and a
        ''' uniform dead load per element is added to RisMasses.
        ''' </summary>
        Public Sub WT_COG(ByRef Output As clsOutput_Collection, ByRef Wt As Double, ByRef COG As Double, ByVal Units As String, RisElems As Riser_Elements.clsRisElem_Collection, _
                          RisMasses As MembJointLoads.clsRisMembJointLoad_Collection, ByRef TOC As clsTOC_Collection)

            Try
                ' An empty list returns zero weight and COG and sets Output to Nothing, so callers
                ' must allow for a missing output.
                If Me.List.Count = 0 Then
                    Wt = 0
                    COG = 0
                    Output = Nothing
                    Exit Sub
                End If

                Dim NumV As Integer = List.Count
                If NumV > 0 Then
                    Wt = 0
                    COG = 0
                    Dim i As Integer = 0

                    Dim Desc As New ArrayList
                    Dim Top_Elev As New ArrayList
                    Dim Bot_Elev As New ArrayList
                    Dim COGx As New ArrayList
                    Dim Thickness As New ArrayList
                    Dim Density As New ArrayList
                    Dim OD As New ArrayList
                    Dim ID As New ArrayList
                    Dim Lin_Wt As New ArrayList
                    Dim Weight As New ArrayList

                    Dim LinDensity As Single
                    Dim Outer_Diam As Single
                    Dim Inside_Diam As Single

                    Dim StartIndex As Integer
                    Dim EndIndex As Integer
                    Dim LW As Single
                    Dim LinWt As Single

                    For Each Obj As clsRefractory In List
                        With Obj

                            ' Bands with a top elevation of 0 or below are skipped entirely and
                            ' add nothing to weight, COG or loads.
                            If .Top_Elev > 0 Then

                                ' Maps the band onto riser elements, from the element found at the
                                ' top elevation to the one before the element found at the bottom.
                                ' If that range is empty, as when the band lies within one
                                ' element, the single start element is still used.
                                StartIndex = RisElems.FindIndex(.Top_Elev)
                                EndIndex = RisElems.FindIndex(.Bot_Elev) - 1

                                Dim sIndex As Integer
                                Dim eIndex As Integer
                                ' Take into account refractory larger than riser
                                sIndex = StartIndex
                                eIndex = EndIndex
                                If eIndex < sIndex Then eIndex = sIndex

                                For j As Integer = sIndex To eIndex
                                    Dim R As Riser_Elements.clsRisElem
                                    R = RisElems.Item(j)
                                    Dim Lined As Boolean

                                    'Wt is for the OD of the riser, not the Refractory OD
                                    Dim Top As Double = R.Elev
                                    ' Each element contributes its full length, from R.Elev down
                                    ' to ElBot(R), and not just the part the band covers.
                                    Dim Bot As Double = RisElems.ElBot(R)


                                    ' Annulus area in square inches, with 0.7853975 as pi/4. R.OD
                                    ' is multiplied by 12, while R.Thk and the lining Thickness
                                    ' are used as they are. An external lining sits outside the
                                    ' riser OD; any other Location sits inside the wall. Example:
                                    ' R.OD 2 and Thickness 2, external, give 28 and 24, so the
                                    ' area is 0.7853975 × (784 − 576) ≈ 163.4.
                                    If .Location = Refrac_Loc_Ext Then
                                        Outer_Diam = (R.OD * 12 + 2 * .Thickness)
                                        Inside_Diam = R.OD * 12
                                        LinDensity = 0.7853975 * ((Outer_Diam ^ 2) - (Inside_Diam ^ 2))
                                    Else
                                        Outer_Diam = (R.OD * 12 - 2 * R.Thk)
                                        Inside_Diam = (R.OD * 12 - 2 * R.Thk - 2 * .Thickness)
                                        LinDensity = 0.7853975 * ((Outer_Diam ^ 2) - (Inside_Diam ^ 2))
                                    End If


                                    Dim Len As Double
                                    Len = Top - Bot

                                    ' Weight per foot is Density × area / 144, and external lining
                                    ' is raised by 1.8, matching the 80% allowance stated in the
                                    ' report notes. Continuing the example with Density 100: 100 ×
                                    ' 163.4 / 144 ≈ 113.5, and times 1.8 ≈ 204.2.
                                    If .Location = Refrac_Loc_Ext Then
                                        Dim Adj As Single
                                        Adj = 1.8
                                        LW = .Density * LinDensity / 144 * Adj
                                        LinWt = LW
                                    Else
                                        Dim Adj As Single
                                        Adj = 1
                                        LW = .Density * LinDensity / 144 * Adj
                                        LinWt = LW
                                    End If
                                    Wt = Wt + LinWt * Len


                                    ' The element is marked lined only when this band's per-foot
                                    ' weight exceeds 16.66. A later band on the same element
                                    ' overwrites the flag.
                                    Lined = IsLined(LinWt)
                                    R.Lined = Lined
                                    Dim Temp As Double = (Top + Bot) / 2
                                    i += 1

                                    ' Descriptions longer than 20 characters are cut to 20 for the
                                    ' table only; the full text goes to RisMasses.
                                    If .Desc.Length > 20 Then
                                        Desc.Add(Left(.Desc, 20))
                                    Else
                                        Desc.Add(.Desc)
                                    End If

                                    Top_Elev.Add(Top)
                                    Bot_Elev.Add(Bot)
                                    COGx.Add(Temp)
                                    Thickness.Add(.Thickness)
                                    Density.Add(.Density)
                                    Lin_Wt.Add(LinWt)
                                    Weight.Add(LinWt * Len)
                                    OD.Add(Outer_Diam / 12)
                                    ID.Add(Inside_Diam / 12)

                                    'Store Cog*Wt for finding COG later
                                    COG = COG + LinWt * Len * Temp

                                    ' Registers the per-foot weight as a uniform Dead load over
                                    ' this element, under the band description.
                                    RisMasses.AddMembUni_lb_per_ft(.Desc, Top, Bot, LinWt, "Dead", LinWt)    'Store weights for seismic loadings


                                Next
                            End If
                        End With
                    Next

                    ' Turns the summed weight × midpoint moments into the COG. Example: 100 lb at
                    ' mid-height 10 and 300 lb at 30 give (1000 + 9000) / 400 = 25.
                    COG = COG / Wt

                    ' Sum of the Weight column, taken before the totals row is added. It equals
                    ' Wt, since both add LinWt × Len for every element.
                    Dim TotWt As Double = MecaFunctions.Arraylist_Summation(Weight)


                    ' Totals row. Every column gets one more entry so all lists stay the same
                    ' length for the table, but only Weight and COG carry values.
                    Desc.Add("Total")
                    Top_Elev.Add("")
                    Bot_Elev.Add("")
                    OD.Add("")
                    ID.Add("")
                    Thickness.Add("")
                    Density.Add("")
                    Lin_Wt.Add("")
                    Weight.Add(TotWt)
                    COGx.Add(COG)
                    Dim T As New MecaTables.clsTableData
                    With T
                        .Cols.AddCol("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, Desc, "ENGLISH", Units)
                        .Cols.AddCol("Elev", "Top", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Top_Elev, "ENGLISH", Units)
                        .Cols.AddCol("Elev", "Bot", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, Bot_Elev, "ENGLISH", Units)
                        .Cols.AddCol("Elev", "COG", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, COGx, "ENGLISH", Units)
                        .Cols.AddCol("Thk", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, Thickness, "ENGLISH", Units)
                        .Cols.AddCol("Density", "", Unit_Density, HorizontalAlignment.Right, HorizontalAlignment.Center, Density, "ENGLISH", Units)
                        .Cols.AddCol("OD", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, OD, "ENGLISH", Units)
                        .Cols.AddCol("ID", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, ID, "ENGLISH", Units)
                        .Cols.AddCol("Lin", "Wt", Unit_WtUni, HorizontalAlignment.Right, HorizontalAlignment.Center, Lin_Wt, "ENGLISH", Units)
                        .Cols.AddCol("Weight", "", Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, Weight, "ENGLISH", Units)


                        .SetAll("", "", "", 4, 85, Font_Normal, Font_Normal, True, True, False, True, True, HorizontalAlignment.Left, False)
                    End With

                    Dim WtStr As String = Unit_Wt.SendStrToForm(Wt, Units, True, False)
                    Dim CogStr As String = Unit_Elev.SendStrToForm(COG, Units, True, False)

                    ' Adds the summary weight/COG line ahead of the detail table.
                    Output.AddWtCog("Refractory", TotWt, COG, TOC)
                    Output.AddTable(T, Nothing)
                    Output.AddBlank()

                End If
            Catch ex As Exception
                Throw ex

            End Try

        End Sub

#End Region

        ''' <summary>
        ''' The threshold is strict, so exactly 16.66 gives False.
        ''' </summary>
        Function IsLined(ByVal Wt_Uni As Double) As Boolean

            If Wt_Uni > 16.66 Then
                Return True
            Else
                Return False
            End If

        End Function

        ''' <summary>
        ''' Builds a report table that echoes each record's inputs in list order, followed by notes
        ''' on what Location and Support mean.
        ''' </summary>
        Function Generate_Output(ByRef TOC As clsTOC_Collection, ByVal _Units As String) As clsOutput_Collection

            Dim rO As New clsOutput_Collection
            Dim oObj As clsRefractory
            Dim Descx As New ArrayList
            Dim Top_Elevx As New ArrayList
            Dim Bot_Elevx As New ArrayList
            Dim Densityx As New ArrayList
            Dim Thicknessx As New ArrayList
            Dim Locationx As New ArrayList
            Dim Supportx As New ArrayList
            Dim Support_Levsl As New ArrayList

            Try
                For i As Integer = 0 To List.Count - 1
                    oObj = CType(List(i), clsRefractory)
                    With oObj
                        Descx.Add(.Desc)
                        Top_Elevx.Add(.Top_Elev)
                        Bot_Elevx.Add(.Bot_Elev)
                        Thicknessx.Add(.Thickness)
                        Densityx.Add(.Density)
                        Locationx.Add(.Location)
                        Supportx.Add(.Support)
                        Support_Levsl.Add(.Support_Level)
                    End With
                Next

                Dim t As New clsTableData
                With t
                    .Cols.AddCol("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, Descx, "ENGLISH", _Units)
                    .Cols.AddCol("Top Elev", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Top_Elevx, "ENGLISH", _Units)
                    .Cols.AddCol("Bot Elev", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, Bot_Elevx, "ENGLISH", _Units)
                    .Cols.AddCol("Thickness", "", Unit_Len, HorizontalAlignment.Right, HorizontalAlignment.Center, Thicknessx, "ENGLISH", _Units)
                    .Cols.AddCol("Density", "", Unit_Density, HorizontalAlignment.Right, HorizontalAlignment.Center, Densityx, "ENGLISH", _Units)
                    .Cols.AddCol("Location", "", Unit_String, HorizontalAlignment.Right, HorizontalAlignment.Center, Locationx, "ENGLISH", _Units)
                    .Cols.AddCol("Support", "", Unit_String, HorizontalAlignment.Right, HorizontalAlignment.Center, Supportx, "ENGLISH", _Units)

                    .SetAll("    Refractory/Insulation", "Refractory/Insulation:", "", 4, 80, Font_Normal, Font_Normal, True, False, True, True, True, HorizontalAlignment.Left, False)
                    .AddNote("Internal - adds weight only")
                    .AddNote("External - adds Wt + wind area.(Add 80% to Wt for seal, jacket & moisture)")
                    .AddNote("Support of refractory dead load:")
                    .AddNote("  Linear - Wt evenly distributed along stack")
                    .AddNote("  Bottom - Wt is supported at bottom refractory elevation")
                    .AddNote("  Other - Wt supported at the elevation entered in the 'Sup El' field")
                End With
                rO.AddTable(t, Nothing)
                rO.AddBlank()
                oObj = Nothing
                t = Nothing

                Return rO
            Catch ex As Exception
                Throw ex
            End Try

        End Function


        ''' <summary>
        ''' Returns a flat list holding the top and then the bottom elevation of each record in
        ''' order. Its length is twice Count, and record n sits at positions 2n and 2n+1.
        ''' </summary>
        Function Arraylist_Elev() As ArrayList

            Dim ListX As New ArrayList
            Dim oObj As clsRefractory

            Try
                For i As Integer = 0 To List.Count - 1
                    oObj = CType(List(i), clsRefractory)
                    With oObj
                        ListX.Add(.Top_Elev)
                        ListX.Add(.Bot_Elev)
                    End With
                Next

                Return ListX

            Catch ex As Exception
                Throw ex
            End Try

        End Function

#Region " FILE INPUT/OUTPUT "


        ''' <summary>
        ''' Imports from an older text format. It finds the =refractory keyword line, skips lines
        ''' starting with *, reads a count, then reads that many comma-separated records of eight
        ''' fields. If the keyword is absent, the file is closed and the list is left untouched.
        ''' </summary>
        Sub FileIO_v5295(ByVal filename As String, ByVal versionnum As Integer)
            Dim line As String
            Dim retval As Short
            Dim numberOfLines As Integer
            Dim filenum As Integer
            Dim index As Short
            Dim keyword As String
            Dim Insul_Desc As String
            Dim Insul_Type As String
            Dim Cont_Type As String

            Dim Elev_Top As Double
            Dim Elev_Bot As Double

            Dim Insul_Dens As Double
            Dim Insul_Thk As Double
            Dim Cont_Thk As Double

            Try


                ' FreeFile gives an unused VB file number. findkeyword takes it as a Short by
                ' reference, hence the round trip through index.
                filenum = FreeFile()

                FileOpen(filenum, filename, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
                Seek(filenum, 1)

                index = CType(filenum, Short)

                keyword = "refractory"
                findkeyword(index, keyword, retval)

                filenum = CType(index, Integer)

                If retval = 99 Then

                    ' keyword not found : reached end of file
                    GoTo lastLine

                End If


                ' Lines beginning with * are comments; the first other line must hold the record
                ' count.
                Do
                    line = LineInput(filenum)
                    line = LTrim(RTrim(line))

                Loop While Left(line, 1) = "*"

                Insul_Desc = ""
                Insul_Type = ""
                Cont_Type = ""

                ' The list is cleared only once the keyword is found. Val turns a non-numeric
                ' count line into 0, which leaves the list empty.
                Me.Clear()


                numberOfLines = Val(line)


                For lineCount As Integer = 1 To numberOfLines

                    Input(filenum, Insul_Desc)
                    Input(filenum, Elev_Top)
                    Input(filenum, Elev_Bot)
                    Input(filenum, Cont_Thk)
                    Input(filenum, Insul_Thk)
                    Input(filenum, Insul_Type)
                    Input(filenum, Cont_Type)
                    Input(filenum, Insul_Dens)

                    ' Fields go to the eight-argument Add by position: Cont_Thk into Thickness,
                    ' Insul_Thk into Density, Insul_Type into Location, Cont_Type into Support and
                    ' Insul_Dens into Support_Level.
                    Me.Add(Insul_Desc, Elev_Top, Elev_Bot, Cont_Thk, Insul_Thk, Insul_Type, Cont_Type, Insul_Dens)

                Next

lastLine:

                FileClose(filenum)


            Catch ex As Exception
                Throw ex

            End Try

        End Sub

        ''' <summary>
        ''' Reads lines from file number index until one starts with = and its remaining text,
        ''' trimmed and upper-cased, equals the keyword. On a match it returns with retval 0 and the
        ''' file positioned on the next line; if the end of the file comes first, retval is 99. A
        ''' match on the last line still gives 0, because the sub exits before the end-of-file test.
        ''' </summary>
        Sub findkeyword(ByRef index As Short, ByRef keyword As String, Optional ByRef retval As Short = Nothing)
            Try


                retval = 0
                Do
                    line = LineInput(index)
                    strippedline = StripQuotesEnds(line)
                    firstTwoChars = Left(LTrim(strippedline), 1)

                    If firstTwoChars = "=" Then

                        ' Drops the leading = and the surrounding blanks, so "= Refractory "
                        ' compares equal to refractory.
                        strippedline = RTrim(LTrim(Right(strippedline, Len(strippedline) - 1)))

                        length = CType(Len(strippedline), Short)

                        lastLine = Right(strippedline, length)

                        'Test the value of entries found in the Input file to ensure that the calculated values are not overwritten
                        Dim TestValue As String = UCase(Trim(CType(lastLine.ToCharArray, String)))
                        Dim KeyWordTest As String = UCase(Trim(CType(keyword.ToCharArray, String)))

                        If TestValue = KeyWordTest Then
                            Exit Sub

                        End If

                    End If

                Loop Until EOF(index)

                If EOF(index) Then
                    retval = 99

                End If

            Catch ex As Exception
                Throw ex

            End Try

        End Sub

        ''' <summary>
        ''' Path of a fixed subfolder under the current user's roaming application data folder; the
        ''' folder is not created here.
        ''' </summary>
        Private ReadOnly Property getAppDataPath() As String
            Get

                Return System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString & "\BribeLor"

            End Get
        End Property

#End Region

    End Class


End Module
