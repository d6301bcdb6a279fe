' Stores a riser's material properties as a list of entries. Each entry ties a spec name, a
' density, a mill tolerance factor and paired hot and cold values for temperature, yield, modulus,
' allowable, expansion and tensile strength to an elevation. Extraction, Find_Matl and
' Find_Cur_Next assume the list runs from the highest elevation down. Each entry covers the span
' from its own elevation to the next entry's, and the last entry reaches down to zero. Entries
' come in through Add, through the keyed FileIO reader, or through FileIO_v5295, which finds its
' section with findkeyword and StripQuotesEnds. Generate_Output and Out_Inputs turn the same list
' into report tables that give each material a hot row and a cold row.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaFileIO
Imports System.IO

Public Module Riser_Material

    ''' <summary>
    ''' One material entry. Elev is where the entry starts, and in a collection its span runs down
    ''' to the next entry's Elev. Each prefixed value belongs to the hot or cold temperature of the
    ''' same prefix.
    ''' </summary>
    Public Class clsRisMatl
        Public Property Spec As String
        Public Property Elev As Double
        Public Property Density As Double
        ''' <summary>
        ''' Defaults to 1 when SetAll or Add is called without it, and the keyed reader starts each
        ''' record's MilTol at 1 as well.
        ''' </summary>
        Public Property MilTol As Double
        Public Property Hot_Temp As Double
        Public Property Hot_Fy As Double
        Public Property Hot_E As Double
        Public Property Hot_Allow As Double
        Public Property Hot_Alpha As Double
        Public Property Cold_Temp As Double
        Public Property Cold_Fy As Double
        Public Property Cold_E As Double
        Public Property Cold_Allow As Double
        Public Property Cold_Alpha As Double
        Public Property Hot_Tensile As Double
        Public Property Cold_Tensile As Double

        ''' <summary>
        ''' Overwrites every property in one call. Parameters follow Spec, Elev, Density, five hot
        ''' values, five cold values, the two tensile values and the optional MilTol, the same order
        ''' the collection's Add overload and the readers pass them in.
        ''' </summary>
        Public Sub SetAll(ByVal _Spec As String, ByVal _Elev As Double,
                          ByVal _Density As Double, ByVal _Hot_Temp As Double, ByVal _Hot_Fy As Double, ByVal _Hot_E As Double, ByVal _Hot_Allow As Double, ByVal _Hot_Alpha As Double,
                          ByVal _Cold_Temp As Double, ByVal _Cold_Fy As Double, ByVal _Cold_E As Double, ByVal _Cold_Allow As Double, ByVal _Cold_Alpha As Double, ByVal _Hot_Tensile As Double, ByVal _Cold_Tensile As Double, Optional ByVal _MilTol As Double = 1)

            Spec = _Spec
            Elev = _Elev
            Density = _Density
            Hot_Temp = _Hot_Temp
            Hot_Fy = _Hot_Fy
            Hot_Allow = _Hot_Allow
            Hot_E = _Hot_E
            Hot_Alpha = _Hot_Alpha
            Cold_Temp = _Cold_Temp
            Cold_Fy = _Cold_Fy
            Cold_E = _Cold_E
            Cold_Allow = _Cold_Allow
            Cold_Alpha = _Cold_Alpha
            Hot_Tensile = _Hot_Tensile
            Cold_Tensile = _Cold_Tensile
            MilTol = _MilTol

        End Sub
        ''' <summary>
        ''' Scales Elev by the factor Unit_Elev exposes and leaves the stored Elev unchanged.
        ''' </summary>
        Public Function Elevation_metric() As Double

            'Output metric conversion
            Elevation_metric = Unit_Elev.Metric_Per_English * Elev

        End Function

    End Class

    ''' <summary>
    ''' Typed list over CollectionBase. The inherited List holds clsRisMatl instances, and Clear and
    ''' Count come from the base class.
    ''' </summary>
    Public Class clsRisMatl_Collection : Inherits CollectionBase
        Public Elev_Adj As Double

        ''' <summary>
        ''' Adds the given instance itself, not a copy, so later edits through the collection also
        ''' reach the caller's object.
        ''' </summary>
        Public Sub Add(ByVal Inst As clsRisMatl)
            List.Add(Inst)

        End Sub
        ''' <summary>
        ''' Builds a new entry from separate values through SetAll and appends it; both file readers
        ''' add their records through this overload.
        ''' </summary>
        Public Sub Add(ByVal _Spec As String, ByVal _Elev As Double,
                          ByVal _Density As Double, ByVal _Hot_Temp As Double, ByVal _Hot_Fy As Double, ByVal _Hot_E As Double, ByVal _Hot_Allow As Double, ByVal _Hot_Alpha As Double,
                          ByVal _Cold_Temp As Double, ByVal _Cold_Fy As Double, ByVal _Cold_E As Double, ByVal _Cold_Allow As Double, ByVal _Cold_Alpha As Double, ByVal _Hot_Tensile As Double, ByVal _Cold_Tensile As Double, Optional ByVal _MilTol As Double = 1)

            Dim Inst As New clsRisMatl
            Inst.SetAll(_Spec, _Elev, _Density, _Hot_Temp, _Hot_Fy, _Hot_E, _Hot_Allow, _Hot_Alpha,
                              _Cold_Temp, _Cold_Fy, _Cold_E, _Cold_Allow, _Cold_Alpha, _Hot_Tensile, _Cold_Tensile, _MilTol)

            List.Add(Inst)

        End Sub
        ''' <summary>
        ''' An out-of-range index shows a message box and returns without removing anything or
        ''' throwing, so the caller gets no error it can test.
        ''' </summary>
        Public Sub Remove(ByVal index As Integer)

            If index > Count - 1 Or index < 0 Then
                System.Windows.Forms.MessageBox.Show("Index Not valid!")
            Else
                List.RemoveAt(index)
            End If
        End Sub
        ''' <summary>
        ''' Default property, so coll(i) works. When the list is empty, any index, even a negative
        ''' one, returns a fresh blank clsRisMatl instead of failing. When the list is not empty, an
        ''' out-of-range index throws from the underlying list.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal index As Integer) As clsRisMatl
            Get
                If List.Count > 0 Then
                    Return CType(List(index), clsRisMatl)
                Else
                    Dim temp As New clsRisMatl
                    Return temp
                End If
            End Get
        End Property


        ''' <summary>
        ''' Fills RisMatl_Extract with the entries that apply between TopEl and BotEl and rewrites
        ''' each kept entry's Elev to be measured from BotEl. Example with elevations 100, 60, 20,
        ''' TopEl 80 and BotEl 10: 100 is above the top while the next entry, 60, is at or below it,
        ''' so the 100 entry is kept with Elev 70. The 60 and 20 entries fall inside the range and
        ''' become 50 and 10. Kept entries are shared, not copied, so this collection sees the
        ''' rewritten Elev values too.
        ''' </summary>
        Public Sub Extraction(ByVal TopEl As Double, ByVal BotEl As Double, ByRef RisMatl_Extract As clsRisMatl_Collection)

            ' The target is emptied first, so a reused collection holds only this extraction's
            ' result.
            RisMatl_Extract.Clear()

            Try
                If List.Count > 0 Then
                    For i = 0 To List.Count - 1

                        Dim Inst_Cur As clsRisMatl = CType(List(i), clsRisMatl)

                        With Inst_Cur

                            Dim Elev_Cur As Double = .Elev

                            Dim Inst_Nxt As New clsRisMatl
                            Dim Elev_Nxt As Double
                            ' The last entry has no successor. Taking the next elevation as 0
                            ' still lets it be recognised as the entry spanning TopEl.
                            If i < List.Count - 1 Then
                                Inst_Nxt = CType(List(i + 1), clsRisMatl)
                                Elev_Nxt = Inst_Nxt.Elev
                            Else
                                Elev_Nxt = 0
                            End If

                            ' An entry that ElevMatch pairs with either limit is kept and rebased
                            ' before the range tests run; an entry matching BotEl ends up at 0.
                            If ElevMatch(Elev_Cur, TopEl) Or ElevMatch(Elev_Cur, BotEl) Then
                                .Elev = Elev_Cur - BotEl
                                RisMatl_Extract.Add(Inst_Cur)
                            ElseIf Elev_Cur > TopEl And Elev_Nxt <= TopEl Then
                                .Elev = TopEl - BotEl
                                RisMatl_Extract.Add(Inst_Cur)
                            ElseIf Elev_Cur <= TopEl And Elev_Cur >= BotEl Then
                                .Elev = Elev_Cur - BotEl
                                RisMatl_Extract.Add(Inst_Cur)
                            Else
                            End If
                        End With
                    Next
                End If
            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Reads or writes the collection as keyed lines through LineIO: first a count under
        ''' Variable_RisMatl_Count, then sixteen fields per entry whose keys end in the zero-based
        ''' index from StrInt. Any ReadOrWrite other than "READ" takes the write path. Both loops
        ''' visit the fields in the same order: Spec, Elev, Density, MilTol, the five hot values,
        ''' the five cold values, then the two tensile values. A change to one loop needs the
        ''' matching change in the other.
        ''' </summary>
        Public Sub FileIO(ByVal Variable As String, ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String, ByVal Extract As Boolean, ByVal TopEl As Double, ByVal BotEl As Double)

            Try
                If ReadOrWrite = "READ" Then

                    ' Reading replaces the contents rather than appending, and Extract, TopEl and
                    ' BotEl play no part in this branch.
                    Clear()

                    Dim Copy_Count As Integer = 0
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_RisMatl_Count", Copy_Count)
                    Dim VariableLoop As String = (Variable & "_RisMatl")
                    For i = 0 To Copy_Count - 1

                        Dim Spec As String = ""
                        Dim Elev As Double = 0
                        ' MilTol starts at the same default of 1 that SetAll uses, while every
                        ' other number starts at 0.
                        Dim MilTol As Double = 1
                        LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Spec_" & StrInt(i), Spec)
                        LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Elev_" & StrInt(i), Elev)
                        Dim Density As Double = 0
                        LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Density_" & StrInt(i), Density)
                        LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_MilTol_" & StrInt(i), MilTol)

                        Dim Hot_Temp As Double = 0, Hot_Fy As Double = 0, Hot_E As Double = 0, Hot_Allow As Double = 0, Hot_Alpha As Double = 0
                        LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Hot_Temp_" & StrInt(i), Hot_Temp)
                        LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Hot_Fy_" & StrInt(i), Hot_Fy)
                        LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Hot_E_" & StrInt(i), Hot_E)
                        LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Hot_Allow_" & StrInt(i), Hot_Allow)
                        LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Hot_Alpha_" & StrInt(i), Hot_Alpha)

                        Dim Cold_Temp As Double = 0, Cold_Fy As Double = 0, Cold_E As Double = 0, Cold_Allow As Double = 0, Cold_Alpha As Double = 0
                        LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Cold_Temp_" & StrInt(i), Cold_Temp)
                        LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Cold_Fy_" & StrInt(i), Cold_Fy)
                        LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Cold_E_" & StrInt(i), Cold_E)
                        LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Cold_Allow_" & StrInt(i), Cold_Allow)
                        LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Cold_Alpha_" & StrInt(i), Cold_Alpha)

                        Dim Hot_Tensile As Double = 0, Cold_Tensile As Double = 0
                        LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Hot_Tensile_" & StrInt(i), Hot_Tensile)
                        LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Cold_Tensile_" & StrInt(i), Cold_Tensile)


                        Add(Spec, Elev, Density, Hot_Temp, Hot_Fy, Hot_E, Hot_Allow, Hot_Alpha, Cold_Temp, Cold_Fy, Cold_E, Cold_Allow, Cold_Alpha, Hot_Tensile, Cold_Tensile, MilTol)

                    Next

                Else

                    ' When Extract is set, the rebased subset between TopEl and BotEl is written,
                    ' which also rewrites Elev on the shared entries. Otherwise the collection
                    ' writes itself.
                    Dim ToFill_RMC As New clsRisMatl_Collection

                    If Extract Then
                        Extraction(TopEl, BotEl, ToFill_RMC)
                    Else
                        ToFill_RMC = Me
                    End If

                    ' The count written matches whichever collection is being saved, so a later
                    ' read loops over exactly the entries written.
                    LineIO(objSR, objSW, ReadOrWrite, Variable & "_RisMatl_Count", ToFill_RMC.Count)

                    Dim VariableLoop As String = (Variable & "_RisMatl")
                    For i = 0 To ToFill_RMC.Count - 1

                        Dim Inst_Cur As clsRisMatl = ToFill_RMC(i)
                        With Inst_Cur
                            LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Spec_" & StrInt(i), .Spec)
                            LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Elev_" & StrInt(i), .Elev)
                            LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Density_" & StrInt(i), .Density)
                            LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_MilTol_" & StrInt(i), .MilTol)
                            LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Hot_Temp_" & StrInt(i), .Hot_Temp)
                            LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Hot_Fy_" & StrInt(i), .Hot_Fy)
                            LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Hot_E_" & StrInt(i), .Hot_E)
                            LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Hot_Allow_" & StrInt(i), .Hot_Allow)
                            LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Hot_Alpha_" & StrInt(i), .Hot_Alpha)
                            LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Cold_Temp_" & StrInt(i), .Cold_Temp)
                            LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Cold_Fy_" & StrInt(i), .Cold_Fy)
                            LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Cold_E_" & StrInt(i), .Cold_E)
                            LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Cold_Allow_" & StrInt(i), .Cold_Allow)
                            LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Cold_Alpha_" & StrInt(i), .Cold_Alpha)
                            LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Hot_Tensile_" & StrInt(i), .Hot_Tensile)
                            LineIO(objSR, objSW, ReadOrWrite, VariableLoop & "_Cold_Tensile_" & StrInt(i), .Cold_Tensile)

                        End With

                    Next

                End If


            Catch ex As Exception
                Throw ex
            End Try
        End Sub

        ''' <summary>
        ''' Returns each entry's Elev in list order in a new ArrayList; an empty collection gives an
        ''' empty list.
        ''' </summary>
        Public Function Arraylist_Elev() As ArrayList

            Dim Out_AL As New ArrayList

            Try

                For Each Inst_Cur As clsRisMatl In List

                    With Inst_Cur
                        Out_AL.Add(.Elev)
                    End With

                Next

                Return Out_AL

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        ''' <summary>
        ''' Returns the entry at Index and its successor, with their elevations. At the last index,
        ''' Elev_Next is 0 and Inst_Next is the current entry itself, matching the zero floor that
        ''' Extraction and Find_Matl assume. An Index outside the list throws.
        ''' </summary>
        Public Sub Find_Cur_Next(ByVal Index As Integer, ByRef Elev_Cur As Double, ByRef Inst_Cur As clsRisMatl, ByRef Elev_Next As Double, ByRef Inst_Next As clsRisMatl)

            Try
                Inst_Cur = CType(List(Index), clsRisMatl)
                Elev_Cur = Inst_Cur.Elev

                If Index + 1 > List.Count - 1 Then
                    Elev_Next = 0
                    Inst_Next = Inst_Cur
                Else
                    Inst_Next = CType(List(Index + 1), clsRisMatl)
                    Elev_Next = Inst_Next.Elev
                End If
            Catch ex As Exception
                Throw ex
            End Try

        End Sub
        ''' <summary>
        ''' Removes entries whose Elev, Hot_Fy and Cold_Fy are all exactly 0; no other field is
        ''' checked.
        ''' </summary>
        Public Sub Delete_Zeros()

            Try
                ' Walking backwards keeps the indices of entries not yet visited valid while
                ' RemoveAt shifts later items down.
                For x As Integer = List.Count - 1 To 0 Step -1
                    Dim Inst_Cur As clsRisMatl = CType(List(x), clsRisMatl)
                    With Inst_Cur
                        If .Elev = 0 And .Hot_Fy = 0 And .Cold_Fy = 0 Then
                            List.RemoveAt(x)
                        End If
                    End With
                Next
            Catch ex As Exception
                Throw ex
            End Try

        End Sub
        ''' <summary>
        ''' Returns the entry whose span contains Elev. A span runs from the entry's own elevation
        ''' down to, but not including, the next entry's. With elevations 100, 60, 20, Elev 40
        ''' returns the 60 entry, and Elev 10 returns the 20 entry because the last entry reaches
        ''' down to 0. When nothing qualifies, as with Elev 120 or an empty list, a new blank
        ''' clsRisMatl is returned.
        ''' </summary>
        Public Function Find_Matl(ByVal Elev As Double) As clsRisMatl

            Dim Out_Inst As New clsRisMatl

            Try
                For i = 0 To List.Count - 1

                    Dim Inst_Cur As clsRisMatl = CType(List(i), clsRisMatl)

                    With Inst_Cur
                        Dim Elev_Cur As Double = .Elev

                        Dim Inst_Nxt As New clsRisMatl
                        Dim Elev_Nxt As Double = 0
                        If i + 1 > List.Count - 1 Then
                            Elev_Nxt = 0
                        Else
                            Inst_Nxt = CType(List(i + 1), clsRisMatl)
                            Elev_Nxt = Inst_Nxt.Elev
                        End If

                        ' An Elev that ElevMatch pairs with the next elevation is snapped onto it,
                        ' so a boundary belongs to the lower entry. Elev 60 skips the 100 entry
                        ' here and matches the 60 entry on the next pass. Elev is a ByVal copy, so
                        ' the snap carries into later iterations but not back to the caller.
                        If ElevMatch(Elev, Elev_Nxt) Then
                            Elev = Elev_Nxt
                        End If

                        If ElevMatch(Elev, Elev_Cur) Then
                            Out_Inst = Inst_Cur
                            Exit For
                        ElseIf Elev < Elev_Cur And Elev > Elev_Nxt And
                                Not ElevMatch(Elev, Elev_Nxt) Then
                            Out_Inst = Inst_Cur
                            Exit For
                        ElseIf Elev = 0 And Elev_Nxt = 0 Then
                            Out_Inst = Inst_Cur
                            Exit For
                        End If
                    End With
                Next

                Return Out_Inst

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Builds the materials report table. Each entry gives a hot row with its elevation and
        ''' name, then a cold row with those two cells blank, so every column list grows by two per
        ''' entry and all stay the same length. Yield, modulus, allowable and tensile values are
        ''' divided by 1000 before entering the table, so a stored Hot_Fy of 36000 appears as 36.
        ''' </summary>
        Public Function Generate_Output(ByVal Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection

            Dim Out_COC As New clsOutput_Collection
            Dim Out_TAB As New clsTableData

            Try

                Dim ArrEl As New ArrayList
                Dim ArrName As New ArrayList
                Dim ArrTemp As New ArrayList
                Dim ArrFy As New ArrayList
                Dim ArrE As New ArrayList
                Dim ArrAlpha As New ArrayList
                Dim ArrAllow As New ArrayList
                Dim ArrDens As New ArrayList
                Dim ArrTens As New ArrayList

                Dim ColdLT32 As Boolean = False

                For Each Inst_Cur As clsRisMatl In List

                    With Inst_Cur
                        If Units = "ENGLISH" Then
                            ' Sets the brittle-fracture note flag when a stored Cold_Temp is below
                            ' 32 for ENGLISH output, or below 0 for any other Units value; one
                            ' such entry is enough.
                            If .Cold_Temp < 32 Then ColdLT32 = True
                        Else
                            If .Cold_Temp < 0 Then ColdLT32 = True
                        End If
                        ArrEl.Add(Unit_Elev.SendStrToForm(.Elev, Units, False, True))
                        ' The name is cut to its first 15 characters, and shorter names pass
                        ' through Left unchanged.
                        Dim tmpStr As String = Left(.Spec, 15)
                        ArrName.Add(tmpStr)
                        ArrTemp.Add(Val(.Hot_Temp))
                        ArrFy.Add(.Hot_Fy / 1000)
                        ArrE.Add(.Hot_E / 1000)
                        ArrAllow.Add(.Hot_Allow / 1000)
                        ArrAlpha.Add(.Hot_Alpha)
                        ArrDens.Add(.Density)
                        ArrTens.Add(.Hot_Tensile / 1000)

                        ArrEl.Add("")
                        ArrName.Add("")
                        ArrTemp.Add(Val(.Cold_Temp))
                        ArrFy.Add(.Cold_Fy / 1000)
                        ArrE.Add(.Cold_E / 1000)
                        ArrAllow.Add(.Cold_Allow / 1000)
                        ArrAlpha.Add(.Cold_Alpha)
                        ArrDens.Add(.Density)
                        ArrTens.Add(.Cold_Tensile / 1000)

                    End With

                Next

                With Out_TAB
                    ' The order of these AddCol calls sets the column order. Each column gets its
                    ' own list, and all the lists hold the same number of rows.
                    .Cols.AddCol("Elev", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrEl, "ENGLISH", Units)
                    .Cols.AddCol("Material", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, ArrName, "ENGLISH", Units)
                    .Cols.AddCol("Temp", "", Unit_Temperature, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrTemp, "ENGLISH", Units)
                    .Cols.AddCol("Fyld", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrFy, "ENGLISH", Units)
                    .Cols.AddCol("Elas Mod", "", Unit_Stress_Big0, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrE, "ENGLISH", Units)
                    .Cols.AddCol("Alpha", "", Unit_Exp, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrAlpha, "ENGLISH", Units)
                    .Cols.AddCol("Allow Strs", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrAllow, "ENGLISH", Units)
                    .Cols.AddCol("Density", "", Unit_Density, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrDens, "ENGLISH", Units)
                    .Cols.AddCol("Tensile", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrTens, "ENGLISH", Units)

                    .SetAll("    Materials", "Materials:", "", 4, 70, Font_Normal, Font_Normal, True, False, True, True, True, HorizontalAlignment.Left, False)

                    ' The four note lines are added once per table, not once per entry, and only
                    ' when the flag was set in the loop.
                    If ColdLT32 Then
                        .AddNote("Please note that this program does not have the capability to determine if the ")
                        .AddNote("materials selected are suitable For the cold temperature.  It Is recommended ")
                        .AddNote("that the designer confirm the materials have suitable brittle fracture resistance")
                        .AddNote("Using A reference such As ASME Sec. VIII, Div. 1 (Fig UCS 66).")
                    End If

                End With
                Out_COC.AddTable(Out_TAB, Nothing)
                Out_COC.AddBlank()

                Return Out_COC

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Builds the input summary table in the same two-row-per-entry layout as Generate_Output.
        ''' It differs in four ways: the spec name is not shortened, there is no tensile column, a
        ''' bold "MATERIAL:" line sits above the table, and temperatures go through
        ''' TemperatureConvert before use.
        ''' </summary>
        Public Function Out_Inputs(ByVal Units As String, ByRef TOC As clsTOC_Collection) As clsOutput_Collection

            '****************************************************
            'Set the outputs objects
            '****************************************************

            Dim Out_COC As New clsOutput_Collection
            Dim Out_TAB As New clsTableData

            Dim ArrEl As New ArrayList
            Dim ArrName As New ArrayList
            Dim ArrTemp As New ArrayList
            Dim ArrFy As New ArrayList
            Dim ArrE As New ArrayList
            Dim ArrAlpha As New ArrayList
            Dim ArrAllow As New ArrayList
            Dim ArrDens As New ArrayList

            Dim ColdLT32 As Boolean = False

            Try

                For Each Inst_Cur As clsRisMatl In List

                    Dim HotTemp As Double = 0
                    Dim ColdTemp As Double = 0

                    With Inst_Cur
                        HotTemp = TemperatureConvert(.Hot_Temp, Units)
                        ColdTemp = TemperatureConvert(.Cold_Temp, Units)

                        If Units = "ENGLISH" Then
                            ' Here the 32 or 0 threshold is tested against the converted cold
                            ' temperature rather than the stored one.
                            If ColdTemp < 32 Then ColdLT32 = True
                        Else
                            If ColdTemp < 0 Then ColdLT32 = True
                        End If

                        ArrEl.Add(Unit_Elev.SendStrToForm(.Elev, Units, False, False))
                        ArrName.Add(.Spec)
                        ArrTemp.Add(Val(HotTemp))
                        ArrFy.Add(.Hot_Fy / 1000)
                        ArrE.Add(.Hot_E / 1000)
                        ArrAllow.Add(.Hot_Allow / 1000)
                        ArrAlpha.Add(.Hot_Alpha)
                        ArrDens.Add(.Density)

                        ArrEl.Add("")
                        ArrName.Add("")
                        ArrTemp.Add(Val(ColdTemp))
                        ArrFy.Add(.Cold_Fy / 1000)
                        ArrE.Add(.Cold_E / 1000)
                        ArrAllow.Add(.Cold_Allow / 1000)
                        ArrAlpha.Add(.Cold_Alpha)
                        ArrDens.Add(.Density)

                    End With

                Next

                With Out_TAB
                    .Cols.AddCol("Elev", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrEl, "ENGLISH", Units)
                    .Cols.AddCol("Material", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, ArrName, "ENGLISH", Units)
                    ' The Temp column uses Unit_None1 instead of Unit_Temperature, because its
                    ' values have already been converted by TemperatureConvert.
                    .Cols.AddCol("Temp", "", Unit_None1, HorizontalAlignment.Center, HorizontalAlignment.Center, ArrTemp, "ENGLISH", Units)
                    .Cols.AddCol("Fyld", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrFy, "ENGLISH", Units)
                    .Cols.AddCol("Elas Mod", "", Unit_Stress_Big0, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrE, "ENGLISH", Units)
                    .Cols.AddCol("Alpha", "", Unit_Exp, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrAlpha, "ENGLISH", Units)
                    .Cols.AddCol("Allow Strs", "", Unit_Stress_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrAllow, "ENGLISH", Units)
                    .Cols.AddCol("Density", "", Unit_Density, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrDens, "ENGLISH", Units)

                    .SetAll("    ", "", "", 4, 85, Font_Normal, Font_Normal, True, False, False, True, False, HorizontalAlignment.Left, False)

                    If ColdLT32 Then
                        .AddNote("Please note that this program does not have the capability to determine if the ")
                        .AddNote("materials selected are suitable For the cold temperature.  It Is recommended ")
                        .AddNote("that the designer confirm the materials have suitable brittle fracture resistance")
                        .AddNote("Using A reference such As ASME Sec. VIII, Div. 1 (Fig UCS 66).")
                    End If

                End With
                ' The header line goes into the output collection ahead of the table and the
                ' trailing blank.
                Out_COC.AddLine("MATERIAL:", ColorHdr, HorizontalAlignment.Left, 12, Drawing.FontStyle.Bold)
                Out_COC.AddTable(Out_TAB, Nothing)
                Out_COC.AddBlank()

                Return Out_COC

            Catch ex As Exception
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Returns True at the first entry whose Hot_Temp is above AmbientTemp and not paired with
        ''' it by ElevMatch. It returns False for an empty collection, or when every hot temperature
        ''' is at, below or near ambient.
        ''' </summary>
        Public Function AnyHot(AmbientTemp As Double) As Boolean

            Dim Out_B As Boolean = False

            Try

                For Each Inst_Cur As clsRisMatl In List

                    With Inst_Cur
                        If .Hot_Temp > AmbientTemp And
                                Not ElevMatch(.Hot_Temp, AmbientTemp) Then
                            Out_B = True
                            Exit For
                        End If
                    End With

                Next

                Return Out_B

            Catch ex As Exception
                Throw ex
            End Try

        End Function
        ''' <summary>
        ''' Loads material records from a version-numbered text file. findkeyword first positions
        ''' the file past the "material" marker line, then versionnum picks the layout: up to 5158,
        ''' a fixed block of eight records; above that, a counted list. When the keyword is missing
        ''' (retval 99), neither branch runs and the collection keeps its entries.
        ''' </summary>
        Public Sub FileIO_v5295(ByVal filename As String, ByVal versionnum As Integer)

            Dim retval As Short
            Dim iFile As Integer

            Dim F1 As Single
            Dim F2 As Single
            Dim F3 As Single
            Dim F4 As Single
            Dim F5 As Single
            Dim F6 As Single
            Dim F7 As Single
            Dim F8 As Single
            Dim F9 As Single
            Dim F10 As Single
            Dim F11 As Single
            Dim F12 As Single
            Dim F13 As Single
            Dim F14 As Single
            Dim F15 As Single

            Try

                iFile = FreeFile()

                FileOpen(iFile, filename, OpenMode.Input)

                ' Seek to position 1 makes the keyword search start from the beginning of the
                ' file.
                Seek(iFile, 1)

                'NOTE: Findkeyword changes position in file

                'find riser data
                findkeyword(iFile, "material", retval)

                ' This branch does not call Clear, so its eight records are appended after any
                ' existing entries.
                If retval <> 99 And versionnum <= 5158 Then ''old version <= 5158

                    For m As Integer = 1 To 8

                        Dim tempstr As String = ""

                        ' Fields arrive in this order: elevation, spec, hot and cold temperature,
                        ' hot and cold yield, hot and cold modulus, hot and cold alpha, cold
                        ' allowable before hot, then density. The F variables are numbered so that
                        ' Add receives them in its own parameter order.
                        Input(iFile, F1)
                        Input(iFile, tempstr)
                        Input(iFile, F4)
                        Input(iFile, F9)
                        Input(iFile, F5)
                        Input(iFile, F10)
                        Input(iFile, F6)
                        Input(iFile, F11)
                        Input(iFile, F8)
                        Input(iFile, F13)
                        Input(iFile, F12)
                        Input(iFile, F7)
                        Input(iFile, F2)

                        ' This layout carries no tensile values, so they are derived as 3.5 times
                        ' the allowable; an allowable of 20000 gives 70000.
                        F14 = 3.5 * F7
                        F15 = 3.5 * F12

                        ' F3 is never read from the file, so every record from this layout is
                        ' added with MilTol 0 rather than the default 1.
                        Add(tempstr, F1, F2, F4, F5, F6, F7, F8, F9, F10, F11, F12, F13, F14, F15, F3)

                    Next m

                ElseIf retval <> 99 And versionnum > 5158 Then ''new version >= 5159

                    ' This layout replaces the existing entries, and its record count is the first
                    ' value after the marker.
                    Clear()

                    Dim Copy_Count As Integer
                    Input(iFile, Copy_Count)

                    For i = 1 To Copy_Count

                        Dim tempstr As String = ""
                        Dim Elev As Double
                        Dim Density As Double
                        Dim Hot_Temp As Double
                        Dim Hot_Fy As Double
                        Dim Hot_E As Double
                        Dim Hot_Allow As Double
                        Dim Hot_Alpha As Double
                        Dim Cold_Temp As Double
                        Dim Cold_Fy As Double
                        Dim Cold_E As Double
                        Dim Cold_Allow As Double
                        Dim Cold_Alpha As Double
                        Dim MilTol As Double

                        ' The pairing is again hot then cold, but here the allowables come hot
                        ' first, and MilTol is read last, after density.
                        Input(iFile, Elev)
                        Input(iFile, tempstr)
                        Input(iFile, Hot_Temp)
                        Input(iFile, Cold_Temp)
                        Input(iFile, Hot_Fy)
                        Input(iFile, Cold_Fy)
                        Input(iFile, Hot_E)
                        Input(iFile, Cold_E)
                        Input(iFile, Hot_Alpha)
                        Input(iFile, Cold_Alpha)
                        Input(iFile, Hot_Allow)
                        Input(iFile, Cold_Allow)
                        Input(iFile, Density)
                        Input(iFile, MilTol)

                        ' Tensile is again 3.5 times the allowable, held in a Single, so it
                        ' reaches the Double property at single precision.
                        Dim Hot_Tensile As Single = 3.5 * Hot_Allow
                        Dim Cold_Tensile As Single = 3.5 * Cold_Allow

                        ' Records with zero or negative elevation are still read, which keeps the
                        ' file position in step, but they are not added.
                        If Elev > 0 Then
                            Add(tempstr, Elev, Density, Hot_Temp, Hot_Fy, Hot_E, Hot_Allow, Hot_Alpha,
                            Cold_Temp, Cold_Fy, Cold_E, Cold_Allow, Cold_Alpha, Hot_Tensile, Cold_Tensile, MilTol)
                        End If

                    Next

                End If

                FileClose(iFile)

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Reads lines from the open file until one, after StripQuotesEnds, begins with "=" and the
        ''' rest matches keyword, ignoring case and surrounding spaces. It then returns with retval
        ''' 0 and the file on the line after the marker, which FileIO_v5295's Input calls rely on.
        ''' If the end of file comes first, retval is 99.
        ''' </summary>
        Sub findkeyword(ByRef index As Short, ByRef keyword As String, Optional ByRef retval As Short = 0)
            'This function reads the input data file and returns retval=0 if the keyword is found else 99

            Static strcom As String
            Static temp As String
            Static varname As String
            Static lineread As String
            Static i2 As Short

            Try

                retval = 0

                Do

                    ' The loop tests EOF only after reading, so a file already at its end when the
                    ' search starts makes LineInput fail instead of returning 99.
                    lineread = LineInput(index)

                    temp = StripQuotesEnds(lineread)
                    strcom = Left(LTrim(temp), 1)

                    If (strcom = "=") Then

                        ' Example: the line "= Material" becomes "Material" once the leading "="
                        ' is dropped and both ends are trimmed. Right with the full length then
                        ' keeps all of it, so varname equals this trimmed text.
                        temp = RTrim(LTrim(Right(temp, Len(temp) - 1)))

                        i2 = Len(temp)

                        varname = Right(temp, i2)

                        If (UCase(Trim(varname)) = UCase(Trim(keyword))) Then Exit Sub

                    End If

                Loop Until EOF(index)

                ' Reached only when no line matched, since a match leaves through Exit Sub.
                If EOF(index) Then retval = 99

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Forms the path of the roaming application-data folder with a fixed subfolder name
        ''' appended; it builds the string without creating the folder.
        ''' </summary>
        Private ReadOnly Property getAppDataPath() As String
            Get
                Return (Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)).ToString() & "\BribeLor"
            End Get
        End Property

        ''' <summary>
        ''' Removes one double quote from each end, but only when the string both starts and ends
        ''' with one. Other strings, the empty string included, come back unchanged. A string that
        ''' is a single quote character passes both tests and gives Mid a length of -1, which
        ''' throws.
        ''' </summary>
        Public Function StripQuotesEnds(ByVal temp As String) As String

            Dim GetString As String

            Try
                If Left(temp, 1) = Chr(34) And Right(temp, 1) = Chr(34) Then
                    GetString = Mid(temp, 2, Len(temp) - 2)
                Else
                    GetString = temp
                End If
                StripQuotesEnds = GetString
            Catch ex As Exception
                Throw ex
            End Try
        End Function
    End Class

End Module
