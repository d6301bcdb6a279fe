' Provides four IComparer implementations for sorting: two order riser stiffening rings by their
' Elevation, and two order numeric values. Each type has an ascending and a descending form. Each
' Compare casts both arguments, compares the two numbers and returns -1, 0 or 1. Every method
' handles errors the same way: it rethrows unless GlobalState.ShowErrors is set. Otherwise it logs
' the message to the export folder, turns autosave off and falls out of the function with
' Integer's default of 0.
Imports AppState
Imports ErrorLogging

Namespace BribeLor
''' <summary>
''' Ascending by elevation: rings at 5.0 and 12.5 give -1, so the 5.0 ring is placed first.
''' </summary>
Public Class clsComparerRisStiffRing_Ascending
    Implements IComparer

    ' implements IComparer
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Try



            'convert x in clsRiserStiffeningRing
            Dim CompX As MecaLibrary.Stiffening_Rings.clsRiserStiffeningRing = CType(x, MecaLibrary.Stiffening_Rings.clsRiserStiffeningRing)

            'convert y in clsRiserStiffeningRing
            Dim CompY As MecaLibrary.Stiffening_Rings.clsRiserStiffeningRing = CType(y, MecaLibrary.Stiffening_Rings.clsRiserStiffeningRing)

            ' A Nothing argument casts to Nothing and fails here with a NullReferenceException,
            ' which the Catch below handles.
            Dim ElevX As Double = CompX.Elevation
            Dim ElevY As Double = CompY.Elevation

            'compare
            If ElevX = ElevY Then Return 0
            If ElevX > ElevY Then Return 1
            ' If either elevation is NaN, none of the three tests holds, so control leaves the Try
            ' and the function returns 0, treating the pair as equal.
            If ElevX < ElevY Then Return -1



        Catch ex As Exception
            ' With ShowErrors off, the exception reaches the sort's caller. With it on, the pair
            ' is logged and compared as equal (0), so the sort keeps running.
            If Not GlobalState.ShowErrors Then Throw ex
            ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
        End Try
    End Function
End Class

''' <summary>
''' The signs are reversed from the ascending form: 5.0 against 12.5 gives 1, so the higher ring
''' comes first.
''' </summary>
Public Class clsComparerRisStiffRing_Descending
    Implements IComparer

    ' implements IComparer
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Try


            'convert x in clsRiserStiffeningRing
            Dim CompX As MecaLibrary.Stiffening_Rings.clsRiserStiffeningRing = CType(x, MecaLibrary.Stiffening_Rings.clsRiserStiffeningRing)

            'convert y in clsRiserStiffeningRing
            Dim CompY As MecaLibrary.Stiffening_Rings.clsRiserStiffeningRing = CType(y, MecaLibrary.Stiffening_Rings.clsRiserStiffeningRing)

            Dim ElevX As Double = CompX.Elevation
            Dim ElevY As Double = CompY.Elevation

            'compare
            If ElevX = ElevY Then Return 0
            If ElevX > ElevY Then Return -1
            If ElevX < ElevY Then Return 1

        Catch ex As Exception
            If Not GlobalState.ShowErrors Then Throw ex
            ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
        End Try
    End Function
End Class

''' <summary>
''' Sorts plain numeric elements, such as the Doubles held in an ArrayList, in ascending order.
''' </summary>
Public Class clsCompareArrayList_Ascending
    Implements IComparer

    ' implements IComparer
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Try

            ' CType to Double converts rather than only unboxing, so Integer elements and numeric
            ' strings also compare. Nothing becomes 0, and a non-numeric string throws into the
            ' Catch.
            Dim CompX As Double = CType(x, Double)
            Dim CompY As Double = CType(y, Double)

            If CompX = CompY Then Return 0
            If CompX > CompY Then Return 1
            If CompX < CompY Then Return -1



        Catch ex As Exception
            If Not GlobalState.ShowErrors Then Throw ex
            ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
        End Try
    End Function
End Class

''' <summary>
''' Descending numeric order: 2.0 against 7.0 returns 1, so 7.0 sorts ahead.
''' </summary>
Public Class clsCompareArrayList_Descending
    Implements IComparer

    ' implements IComparer
    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Try

            Dim CompX As Double = CType(x, Double)
            Dim CompY As Double = CType(y, Double)

            If CompX = CompY Then Return 0
            If CompX > CompY Then Return -1
            If CompX < CompY Then Return 1

        Catch ex As Exception
            If Not GlobalState.ShowErrors Then Throw ex
            ErrorLogger.WriteLog(ex.Message.ToString, GlobalState.ExportFolder, Nothing, True)
            GlobalState.IsAutoSave = False
        End Try
    End Function
End Class
End Namespace
