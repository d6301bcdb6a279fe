Imports System.IO

Namespace MecaLibrary

    ''' <summary>
    ''' A record of the key results of an analysis (weights, worst stress ratios, pipe data...)
    ''' kept with the project file, so that a later run can be checked against it.
    ''' </summary>
    Public Module Meca_CheckOutput

        ''' <summary>One recorded result: a name with a list of (description, value) pairs.</summary>
        Public Class clsCheckOutput
            Public Name As String = ""
            Public Descs As New ArrayList
            Public Values As New ArrayList
        End Class

        Public Class clsCheckOutput_Collection
            Inherits CollectionBase

            Default Public ReadOnly Property Item(ByVal index As Integer) As clsCheckOutput
                Get
                    Return CType(List.Item(index), clsCheckOutput)
                End Get
            End Property

            ''' <summary>Records a single value under Name.</summary>
            Public Sub Add(ByVal Name As String, ByVal Value As Double)
                Dim c As New clsCheckOutput
                c.Name = If(Name, "")
                c.Descs.Add(c.Name)
                c.Values.Add(Value)
                List.Add(c)
            End Sub

            ''' <summary>Records the values of a list under Name, each with its description (or key).</summary>
            Public Sub AddLists(ByVal Name As String, ByVal Descs As ArrayList, ByVal Values As ArrayList)
                Dim c As New clsCheckOutput
                c.Name = If(Name, "")
                If Descs IsNot Nothing Then c.Descs = CType(Descs.Clone, ArrayList)
                If Values IsNot Nothing Then c.Values = CType(Values.Clone, ArrayList)
                List.Add(c)
            End Sub

            ''' <summary>Reads (ReadOrWrite = "READ") or writes the record under Key in a project file.</summary>
            Public Sub FileIO(ByVal Key As String, ByVal sr As StreamReader, ByVal sw As StreamWriter, ByVal ReadOrWrite As String)
                Dim N As Integer = List.Count
                LineIO(sr, sw, ReadOrWrite, Key & "_Count", N, 0)
                If ReadOrWrite = "READ" Then List.Clear()
                For i As Integer = 0 To N - 1
                    Dim c As clsCheckOutput
                    If ReadOrWrite = "READ" Then c = New clsCheckOutput Else c = Item(i)
                    Dim Name As String = c.Name
                    LineIO(sr, sw, ReadOrWrite, Key & "_Name", Name, "")
                    c.Name = Name
                    Dim M As Integer = Math.Max(c.Descs.Count, c.Values.Count)
                    LineIO(sr, sw, ReadOrWrite, Key & "_Num", M, 0)
                    If ReadOrWrite = "READ" Then
                        c.Descs.Clear()
                        c.Values.Clear()
                    End If
                    For j As Integer = 0 To M - 1
                        Dim d As String = ""
                        Dim v As String = ""
                        If ReadOrWrite <> "READ" Then
                            If j < c.Descs.Count AndAlso c.Descs(j) IsNot Nothing Then d = c.Descs(j).ToString
                            If j < c.Values.Count AndAlso c.Values(j) IsNot Nothing Then v = Convert.ToString(c.Values(j), Globalization.CultureInfo.InvariantCulture)
                        End If
                        LineIO(sr, sw, ReadOrWrite, Key & "_Desc", d, "")
                        LineIO(sr, sw, ReadOrWrite, Key & "_Value", v, "")
                        If ReadOrWrite = "READ" Then
                            c.Descs.Add(d)
                            Dim x As Double
                            If Double.TryParse(v, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, x) Then c.Values.Add(x) Else c.Values.Add(v)
                        End If
                    Next
                    If ReadOrWrite = "READ" Then List.Add(c)
                Next
            End Sub
        End Class

    End Module

End Namespace
