' Keeps an integer and a double and transfers both to or from a text stream through
' MecaLibrary.MecaFileIO.LineIO, taking each line's label from the string table, with the integer
' handled before the double.
Imports System.IO

Namespace FileIOHelpers
Module LineIOHelpers
    Public Class ScanSettings
        Private lineIndex As Integer
        Private ratioValue As Double

        Public Function GetLineIndex() As Integer
            Return lineIndex
        End Function

        Public Sub SetLineIndex(ByVal value As Integer)
            lineIndex = value
        End Sub

        Public Function GetRatioValue() As Double
            Return ratioValue
        End Function

        Public Sub SetRatioValue(ByVal value As Double)
            ratioValue = value
        End Sub

        Public Sub SetSettings(ByVal index As Integer, ByVal ratio As Double)
            SetLineIndex(index)
            SetRatioValue(ratio)
        End Sub

        Public Sub ProcessLines(ByVal Variable As String, ByVal objSR As StreamReader, ByVal objSW As StreamWriter, ByVal ReadOrWrite As String)
            Try
                ' The field is copied into an Object, handed to LineIO, then converted back and
                ' stored, so whatever LineIO leaves there after a read replaces the field; CInt
                ' throws if that value cannot convert.
                Dim lineIndexValue As Object = GetLineIndex()
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Resources2.StringTable.GetString(111606), lineIndexValue, 36)
                SetLineIndex(CInt(lineIndexValue))
                Dim ratio As Object = GetRatioValue()
                MecaLibrary.MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, Resources2.StringTable.GetString(111650), ratio, 20)
                SetRatioValue(CDbl(ratio))
            Catch ex As Exception
                Throw ex
            End Try
        End Sub
    End Class
End Module
End Namespace
