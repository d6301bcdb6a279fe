' Builds a summary table from the collection's items and picks the item whose ahat has the largest
' magnitude. TableCreate keeps only items whose El_z1 and El_z2 are both positive. It gathers
' their values into parallel lists, turns each list into a column of one clsTableData, and returns
' that table wrapped in a clsOutput_Collection. WorstCase scans every item with no elevation
' filter, so it can return an item that does not appear in the table.
Imports MecaLibrary.MecaOutput
Imports MecaLibrary.MecaTables
Imports MecaLibrary.MecaUnits
Imports MecaLibrary.MecaGeneral

Partial Public Module Code_STS
    Partial Public Class clsVariable_STS_Collection
        Inherits CollectionBase

        '****************************************************************************************************************************************************
        Public Function TableCreate(ByVal Units As String) As clsOutput_Collection
            ' Holds the single table this function returns; the Catch rethrows the exception, so
            ' callers get either the table or an exception, never a partly filled result.
            Dim objOut As New clsOutput_Collection
            Try
                Dim v_z1 As New ArrayList
                Dim v_z2 As New ArrayList
                Dim v_Dm As New ArrayList
                Dim v_mr As New ArrayList
                Dim v_mrBs As New ArrayList
                Dim v_C2 As New ArrayList
                Dim v_R As New ArrayList
                Dim v_Cm As New ArrayList
                Dim v_am As New ArrayList
                Dim v_gh As New ArrayList
                Dim v_aht As New ArrayList
                Dim v_Lambda As New ArrayList

                Dim v_El_z1 As New ArrayList
                Dim v_El_z2 As New ArrayList

                For i As Integer = 0 To List.Count - 1
                    Dim t As clsVariable_STS = List.Item(i)
                    With t
                        ' The filter drops an item from every list at once, so all lists have the
                        ' same length and row i of each column comes from the same item. `And`
                        ' evaluates both sides, so both elevations are always read.
                        If .El_z1 > 0 And .El_z2 > 0 Then
                            v_El_z1.Add(.El_z1)
                            v_El_z2.Add(.El_z2)
                            v_z1.Add(.z1)
                            v_z2.Add(.z2)
                            v_Dm.Add(.Dm)
                            v_mr.Add(.mr)
                            v_mrBs.Add(.mrBs)
                            v_C2.Add(.C2)
                            v_Lambda.Add(.Lambda)
                            v_R.Add(.R)
                            v_Cm.Add(.Cm)
                            v_am.Add(.am)
                            v_gh.Add(.gh)
                            ' The column labelled "aht" is fed from the item's ahat property.
                            v_aht.Add(.ahat)
                        End If
                    End With 'T
                Next

                Dim objtbl As New clsTableData

                With objtbl
                    ' The columns headed z1 and z2 show the elevations El_z1 and El_z2. The values
                    ' in v_z1 and v_z2 are not shown in any column.
                    .Cols.AddCol("z1", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, v_El_z1, "ENGLISH", Units)
                    .Cols.AddCol("z2", "", Unit_Elev2, HorizontalAlignment.Right, HorizontalAlignment.Center, v_El_z2, "ENGLISH", Units)

                    .Cols.AddCol("D", "", Unit_Len_Big, HorizontalAlignment.Right, HorizontalAlignment.Center, v_Dm, "ENGLISH", Units)
                    .Cols.AddCol("mr", "", Unit_None1, HorizontalAlignment.Right, HorizontalAlignment.Center, v_mr, "ENGLISH", Units)
                    .Cols.AddCol("mr*Bs", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, v_mrBs, "ENGLISH", Units)
                    .Cols.AddCol("C2", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, v_C2, "ENGLISH", Units)
                    .Cols.AddCol("Cm", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, v_Cm, "ENGLISH", Units)
                    .Cols.AddCol("Lambda", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, v_Lambda, "ENGLISH", Units)
                    .Cols.AddCol("R", "", Unit_None3, HorizontalAlignment.Right, HorizontalAlignment.Center, v_R, "ENGLISH", Units)
                    .Cols.AddCol("am", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, v_am, "ENGLISH", Units)
                    .Cols.AddCol("gh", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, v_gh, "ENGLISH", Units)
                    .Cols.AddCol("aht", "", Unit_None2, HorizontalAlignment.Right, HorizontalAlignment.Center, v_aht, "ENGLISH", Units)

                    .SetAll("   Variable Dia Summary", _
                    "ASME STS-1 Variable Diameter Summary", _
                    "Evaluate all z1 to z2 ranges that are >= 1/3 of Stack Ht to find worst case", _
                    0, 85, Font_Header, Font_Normal, True, False, True, True, False, HorizontalAlignment.Center, False)
                End With
                objOut.AddTable(objtbl)

                Return objOut

            Catch ex As Exception
                Throw ex
            End Try
        End Function


        ''' <summary>
        ''' Starts from a new default object with a running maximum of 0. An item replaces the
        ''' current choice only when its absolute ahat is strictly greater, so ties keep the earlier
        ''' item. For ahat values -3, 2, 3 the first item wins, because 3 is not greater than 3. An
        ''' empty list, or one where every ahat is 0, returns the fresh default object.
        ''' </summary>
        Public Function WorstCase() As clsVariable_STS
            WorstCase = New clsVariable_STS
            Dim _ahat As Double = 0
            For Each t As clsVariable_STS In List
                If Math.Abs(t.ahat) > _ahat Then
                    _ahat = Math.Abs(t.ahat)
                    WorstCase = t
                End If
            Next
        End Function

    End Class

End Module
