' Holds a list of concentrated attachment entries, each with a description, elevation, area,
' weight and load type, and moves them between files, reports and load tables. Entries come in
' either from an older keyword-delimited text file (FileIO_v5295) or through the named-variable
' reader/writer FileIO, and both clear the list before reading. Wt_COG sums weight and centre of
' gravity for one load type and also pushes each matching entry into a joint-load collection,
' while WindArea spreads each entry's area over the height of a riser element. LoadTypeCleanup
' normalises type text on the older read path.
Option Explicit On

Imports MecaLibrary.MecaFunctions
Imports MecaLibrary.MecaGeneral
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaFileIO
Imports MecaLibrary.MembJointLoads
Imports MecaLibrary.Riser_Elements

Public Module GenAttachConc

  ''' <summary>
  ''' One attachment entry; Add fills all five properties at once so a new instance can be set up in
  ''' one call.
  ''' </summary>
  Public Class clsGenAttachConc
    Public Property Desc As String
    Public Property Elev As Double
    Public Property Area As Double
    Public Property Wt As Double

    Private _LoadType As String
    Public Property Type As String
      Get
        Return _LoadType
      End Get
      Set(value As String)
        _LoadType = value
      End Set
    End Property

    Public Sub Add(_Desc As String, _Elev As Double, _Area As Double, _Wt As Double, _Type As String)
      Desc = _Desc
      Elev = _Elev
      Area = _Area
      Wt = _Wt
      Type = _Type
    End Sub
  End Class

  ''' <summary>
  ''' Typed wrapper over CollectionBase; the private string fields below are scratch state used only
  ''' by findkeyword while it scans a file.
  ''' </summary>
  Public Class clsGenAttachConc_Collection
    Inherits CollectionBase

    ''' <summary>
    ''' Offset added to every elevation shown by Generate_Output only; stored elevations and the
    ''' weight, centre-of-gravity and wind calculations do not use it.
    ''' </summary>
    Public Elev_Adj As Double

    Private firstChar As String
    Private strippedLine As String
    Private keywordText As String
    Private lineText As String
    Private keywordLen As Short

    Public Sub Add(Inst As clsGenAttachConc)
      List.Add(Inst)
    End Sub
    Public Sub Add(_Desc As String, _Elev As Double, _Area As Double, _Wt As Double, _Type As String)

      Dim oInst As New clsGenAttachConc
      oInst.Add(_Desc, _Elev, _Area, _Wt, _Type)
      List.Add(oInst)

    End Sub
    ''' <summary>
    ''' An out-of-range index shows a message box and leaves the list unchanged instead of raising
    ''' an error.
    ''' </summary>
    Public Sub Remove(index As Integer)
      If index > Count - 1 Or index < 0 Then
        MessageBox.Show("Index Not valid!")
      Else
        List.RemoveAt(index)
      End If
    End Sub

    Default Public ReadOnly Property Item(index As Integer) As clsGenAttachConc
      Get

        If index + 1 > List.Count Then
        End If
        Return (CType(Me.List.Item(index), clsGenAttachConc))
      End Get
    End Property

    Public Sub FileIO_v5295(filename As String, versionnum As Integer)

      Dim cline As String, FileID As Short
      Try
        Dim retInd As Integer, filnum As Integer

        filnum = FreeFile()
        FileOpen(filnum, filename, OpenMode.Input)
        Seek(filnum, 1)

        ' Only files with versionnum above 5104 carry this block; older ones leave the list as it
        ' was.
        If versionnum > 5104 Then
          findkeyword(filnum, "ext attach conc", FileID)
          ' findkeyword sets FileID to 99 when the keyword is missing, and otherwise leaves the
          ' file positioned just after the keyword line.
          If Not FileID = 99 Then

            ' Lines starting with "*" are comments; the first other line holds the entry count,
            ' read with Val so trailing text is ignored.
            Do
              cline = LineInput(filnum)
              cline = LTrim(RTrim(cline))
            Loop While Left(cline, 1) = "*"
            retInd = Val(cline)

            Clear()
            For ind = 0 To retInd - 1

              Dim NewGenAttachConc As New clsGenAttachConc
              With NewGenAttachConc
                ' Fields are read in a fixed order (description, elevation, area, weight, type),
                ' so the file layout must match this sequence.
                Input(filnum, .Desc)
                Input(filnum, .Elev)
                Input(filnum, .Area)
                Input(filnum, .Wt)
                Input(filnum, .Type)

                ' Type text is normalised so later case-insensitive matches in Wt_COG see a
                ' standard spelling such as "Dead" or "Seismic".
                Dim _type As String = LoadTypeCleanup(.Type)
                .Type = _type

              End With

              Add(NewGenAttachConc)

            Next
          End If
        End If
        FileClose(filnum)
      Catch ex As Exception
        Throw ex
      End Try

    End Sub
    Public Sub FileIO(Variable As String, objSR As IO.StreamReader, objSW As IO.StreamWriter, ReadOrWrite As String,
                      Optional Extract As Boolean = False, Optional TopEl As Double = 0, Optional BotEl As Double = 0)
      Try
        ' Reading replaces the whole list rather than appending to it.
        If ReadOrWrite = "READ" Then
          Clear()
        End If

        Dim varname As String
        varname = Variable & "_GenAttachConc_"

        Dim retInd As Integer
        retInd = List.Count

        Dim DoThisInd As New ArrayList

        ' With Extract set, only entries whose elevation lies in the half-open band above BotEl up
        ' to TopEl are written; with TopEl 100 and BotEl 50 an entry at 50 is skipped and one at
        ' 100 is kept. DoThisInd gets one flag per entry and retInd becomes the number kept.
        If Extract Then
          retInd = 0
          For ind = 0 To List.Count - 1
            With DirectCast(List(ind), clsGenAttachConc)

              If .Elev <= TopEl And .Elev > BotEl Then
                DoThisInd.Add(True)
              Else
                DoThisInd.Add(False)
              End If

              If DoThisInd(DoThisInd.Count - 1) = True Then
                retInd += 1
              End If

            End With
          Next ind
        End If

        ' retInd is passed under the NUM key, and the loop below runs retInd times, so on READ the
        ' value left in retInd after this call sets how many entries are read back.
        LineIO(objSR, objSW, ReadOrWrite, varname & "NUM", retInd, 0)

        ' When not extracting, every index is flagged so the loop handles every entry.
        If ReadOrWrite = "READ" Or (ReadOrWrite = "WRITE" And Not Extract) Then
          For ind = 0 To retInd - 1
            DoThisInd.Add(True)
          Next
        End If

        Dim count As Integer
        count = -1
        ' For an extracting write the loop must visit every list entry, because DoThisInd is
        ' indexed by list position, so retInd goes back to the full count.
        If ReadOrWrite = "WRITE" And Extract Then
          retInd = List.Count
        End If

        For ind = 0 To retInd - 1

          Dim Inst As New clsGenAttachConc
          If ReadOrWrite = "WRITE" Then
            Inst = List.Item(ind)
          End If

          With Inst
            If DoThisInd(ind) = True Then

              ' count numbers only the entries actually handled, so extracted output gets
              ' contiguous indices 0, 1, 2 even when list entries in between are skipped.
              count += 1
              varname = Variable & "_GenAttachConc_" & StrInt(count) & "_"

              LineIO(objSR, objSW, ReadOrWrite, varname & "DESC", .Desc, "")
              LineIO(objSR, objSW, ReadOrWrite, varname & "ELEV", .Elev, 0)
              LineIO(objSR, objSW, ReadOrWrite, varname & "AREA", .Area, 0)
              LineIO(objSR, objSW, ReadOrWrite, varname & "WT", .Wt, 0)
              ' On READ a missing TYPE falls back to "Dead", matching the other defaults passed to
              ' LineIO here.
              LineIO(objSR, objSW, ReadOrWrite, varname & "TYPE", .Type, "Dead")
            End If
          End With
          If ReadOrWrite = "READ" Then
            Add(Inst)
          End If
        Next ind
      Catch ex As Exception : Throw ex
      End Try
    End Sub
    Sub Wt_COG(ByRef Output As clsOutput_Collection, ByRef Wt As Double, ByRef COG As Double, ByRef TOC As clsTOC_Collection,
               ByRef Loads As clsRisMembJointLoad_Collection,
               _Units As String, LoadType As String, LoadFac As Double)

      Try
        Dim ArrElev As New ArrayList
        Dim ArrArea As New ArrayList
        Dim ArrLoad As New ArrayList
        Dim ArrDesc As New ArrayList
        Dim ArrTotalElev As New ArrayList
        Dim ArrEmpty As New ArrayList

        ' Wt and COG are ByRef outputs and are reset here, so a caller cannot carry over totals
        ' from a previous call.
        Wt = 0
        COG = 0

        Dim count As Integer
        count = List.Count
        If count > 0 Then
          For Each this In List
            With DirectCast(this, clsGenAttachConc)

              ' An entry counts only if it has positive weight or area and its type matches
              ' LoadType regardless of case.
              If (DirectCast(this, clsGenAttachConc).Wt > 0 Or DirectCast(this, clsGenAttachConc).Area > 0) And
                UCase(DirectCast(this, clsGenAttachConc).Type) = UCase(LoadType) Then

                Dim tWt As Double, Elev As Double
                tWt = DirectCast(this, clsGenAttachConc).Wt * LoadFac
                Elev = DirectCast(this, clsGenAttachConc).Elev
                ArrElev.Add(DirectCast(this, clsGenAttachConc).Elev)
                ArrTotalElev.Add(Elev)
                ArrLoad.Add(DirectCast(this, clsGenAttachConc).Wt * LoadFac)
                ArrDesc.Add(Left(DirectCast(this, clsGenAttachConc).Desc, 15))
                ArrArea.Add(DirectCast(this, clsGenAttachConc).Area)

                ' COG first holds the sum of weight times elevation and is divided by total weight
                ' after the loop; with LoadFac 1, weights 10 at 20 and 30 at 40 give 1400 / 40 =
                ' 35.
                Wt += tWt
                COG += tWt * Elev
                Loads.AddJointLd(DirectCast(this, clsGenAttachConc).Desc, DirectCast(this, clsGenAttachConc).Elev, DirectCast(this, clsGenAttachConc).Wt, DirectCast(this, clsGenAttachConc).Type, DirectCast(this, clsGenAttachConc).Wt)

              End If
            End With
          Next
          ' A closing "Total" row is appended, with a blank area, the centre of gravity as its
          ' elevation and the summed load as its weight.
          ArrDesc.Add("Total")
          ArrArea.Add("")
          COG /= Wt
          ArrElev.Add(COG)
          ArrLoad.Add(Arraylist_Summation(ArrLoad))
          ArrTotalElev.Add(COG)

          Output.AddWtCog("General Attach Concentrated (" & LoadType & ")", Wt, COG, TOC)
          Dim Table As New clsTableData
          With Table
            .Cols.AddCol("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Center, ArrDesc, "ENGLISH", _Units)
            .Cols.AddCol("Elev", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrElev, "ENGLISH", _Units)
            .Cols.AddCol("Area", "", Unit_Len_Big_2, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrArea, "ENGLISH", _Units)
            .Cols.AddCol("Weight", "", Unit_Wt, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrLoad, "ENGLISH", _Units)
            .SetAll("", "", "", 4, 90, Font_Normal, Font_Normal, True, True, False, True, True, HorizontalAlignment.Left, False)
          End With
          Output.AddTable(Table, Nothing)
          Output.AddBlank()
        End If
      Catch ex As Exception : Throw ex
      End Try
    End Sub
    ''' <summary>
    ''' Lists every entry regardless of load type, with elevations shifted by Elev_Adj for display.
    ''' </summary>
    Public Function Generate_Output(ByRef TOC As clsTOC_Collection, _Units As String) As clsOutput_Collection
      Generate_Output = New clsOutput_Collection

      Dim this As clsGenAttachConc
      Dim ArrDesc As New ArrayList
      Dim ArrElev As New ArrayList
      Dim ArrArea As New ArrayList
      Dim ArrWt As New ArrayList
      Dim ArrType As New ArrayList

      Try
        For ind As Integer = 0 To List.Count - 1
          this = List.Item(ind)
          With this

            ArrDesc.Add(.Desc)
            ArrElev.Add(.Elev + Elev_Adj)
            ArrArea.Add(.Area)
            ArrWt.Add(.Wt)
            ArrType.Add(.Type)

          End With
        Next

        Dim Table As New clsTableData
        With Table
          .Cols.AddCol("Description", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Left, ArrDesc, "ENGLISH", _Units)
          .Cols.AddCol("Elev", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrElev, "ENGLISH", _Units)
          .Cols.AddCol("Area", "", Unit_Len_Big_2, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrArea, "ENGLISH", _Units)
          .Cols.AddCol("Weight", "", Unit_Wt, HorizontalAlignment.Center, HorizontalAlignment.Center, ArrWt, "ENGLISH", _Units)
          .Cols.AddCol("Type", "", Unit_String, HorizontalAlignment.Left, HorizontalAlignment.Left, ArrType, "ENGLISH", _Units)
          .SetAll("    Gen Attach Concentrated", "General Attachment Concentrated", "", 4, 80, Font_Normal, Font_Normal, True, False, True, True, True, HorizontalAlignment.Left, False)
        End With
        Generate_Output.AddTable(Table, Nothing)
        Generate_Output.AddBlank()

        this = Nothing
        Table = Nothing
        Return Generate_Output
      Catch ex As Exception : Throw ex
      End Try
    End Function

    ''' <summary>
    ''' Returns the raw stored elevations in list order, without Elev_Adj.
    ''' </summary>
    Function Arraylist_Elev() As ArrayList
      Arraylist_Elev = New ArrayList
      Try
        For ind = 0 To List.Count - 1
          With DirectCast(List(ind), clsGenAttachConc)
            Arraylist_Elev.Add(.Elev)
          End With
        Next
        Return Arraylist_Elev
      Catch ex As Exception : Throw ex
      End Try
    End Function
    Public Function WindArea(ByRef RisElems As clsRisElem_Collection, Units As String) As clsOutput_Collection
      WindArea = New clsOutput_Collection
      Dim ArrElevB As ArrayList
      Dim ArrElevT As ArrayList
      Dim ArrWindArea As ArrayList

      Dim retind As Integer

      Try
        If List.Count > 0 Then
          ArrElevB = New ArrayList
          ArrElevT = New ArrayList
          ArrWindArea = New ArrayList

          For Each this In List
            With DirectCast(this, clsGenAttachConc)

              ' Entries at elevation zero or below are left out of the wind calculation and the
              ' report.
              If .Elev > 0 Then

                ' The riser element just before the one FindIndex returns is used, with index 1 as
                ' the lowest allowed.
                retind = RisElems.FindIndex(.Elev) - 1
                If retind < 1 Then
                  retind = 1
                End If

                With RisElems(retind)

                  Dim Top As Double, Bot As Double, Window As Double
                  Top = .Elev
                  Bot = RisElems.ElBot(RisElems(retind))
                  ' Area is spread over the element's height; an area of 12 on an element from 100
                  ' to 110 adds 1.2 per unit height to WindAreas.Attach.
                  Window = Top - Bot
                  .WindAreas.Attach += DirectCast(this, clsGenAttachConc).Area / Window
                  ArrElevT.Add(Top)
                  ArrElevB.Add(Bot)
                  ArrWindArea.Add(DirectCast(this, clsGenAttachConc).Area / Window)
                End With
              End If
            End With
          Next

          WindArea.AddLine("Wind Area: General Attachment (Concentrated)", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
          WindArea.AddLine("           Shape factor is accounted for manually by the user in the wind areas entered", Nothing, HorizontalAlignment.Left, 12, FontStyle.Regular)
          WindArea.AddBlank()

          Dim Table As New clsTableData
          With Table
            .Cols.AddCol("Elev Top", "", Unit_Elev, HorizontalAlignment.Left, HorizontalAlignment.Center, ArrElevT, "ENGLISH", Units)
            .Cols.AddCol("Elev Bot", "", Unit_Elev, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrElevB, "ENGLISH", Units)
            .Cols.AddCol("Wind Area", "", Unit_WindArea, HorizontalAlignment.Right, HorizontalAlignment.Center, ArrWindArea, "ENGLISH", Units)
            .SetAll("    General Attachment (Concentrated)", "Wind Area: General Attachment (Concentrated)", "", 4, 85, Font_Normal, Font_Normal, True, False, True, True, False, HorizontalAlignment.Left, False)
          End With

          Dim TOC As New clsTOC_Collection

          WindArea.AddTable(Table, Nothing)
          WindArea.AddBlank()

        End If
        Return WindArea
      Catch ex As Exception : Throw ex
      End Try
    End Function
    ''' <summary>
    ''' Scans forward line by line from the current file position; only a line whose quote-stripped
    ''' text begins with "=" can match, and the rest of that line, trimmed, is compared with keyword
    ''' ignoring case.
    ''' </summary>
    Sub findkeyword(ByRef index As Short, ByRef keyword As String, Optional ByRef retval As Short = 0)
      Try
        'returns 0 if the keyword is found
        'returns 99 otherwise
        retval = 0

        Do

          lineText = LineInput(index)
          strippedLine = StripQuotesEnds(lineText)

          firstChar = Left(LTrim(strippedLine), 1)
          If firstChar = "=" Then
            'strip off the first variable specification
            strippedLine = RTrim(LTrim(Right(strippedLine, Len(strippedLine) - 1)))
            keywordLen = Len(strippedLine)
            keywordText = Right(strippedLine, keywordLen)
            If UCase(Trim(keywordText.ToCharArray)) = UCase(Trim(keyword.ToCharArray)) Then
              'we found our varible lets
              'coninue processing things
              Return
            End If
          End If
        Loop Until EOF(index)

        ' Reaching the loop exit means every remaining line was read without a match, so retval is
        ' set to 99; a match on the very last line returns early and keeps 0.
        If EOF(index) Then
          'hmmm, didn't find it!
          retval = 99
        End If

      Catch ex As Exception : Throw ex
      End Try

    End Sub

    Private ReadOnly Property getAppDataPath() As String
      Get
        getAppDataPath = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData).ToString + "\BribeLor"
      End Get
    End Property
    ''' <summary>
    ''' Only the first four characters decide the result, ignoring case, so "OPERATING" becomes
    ''' "Oper" and "seismic load" becomes "Seismic"; any other text, including an empty string, is
    ''' returned unchanged.
    ''' </summary>
    Function LoadTypeCleanup(LoadType As String) As String
      LoadTypeCleanup = ""
      Try
        Dim Left4 As String = UCase(Left(LoadType, 4))
        If UCase(Left4) = "DEAD" Then
          LoadTypeCleanup = "Dead"
        ElseIf UCase(Left4) = "LIVE" Then
          LoadTypeCleanup = "Live"
        ElseIf UCase(Left4) = "OPER" Then
          LoadTypeCleanup = "Oper"
        ElseIf UCase(Left4) = "WIND" Then
          LoadTypeCleanup = "Wind"
        ElseIf UCase(Left4) = "SEIS" Then
          LoadTypeCleanup = "Seismic"
        Else
          LoadTypeCleanup = LoadType
        End If

        Return LoadTypeCleanup
      Catch ex As Exception : Throw ex
      End Try
    End Function
  End Class
End Module
