Imports MecaLibrary.Meca_GuyLug

Partial Public Class frmGuyLugDetail
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shows the lug of set _Index (0-based) of the caller's collection. OK hands the edited
    ''' collection back through _GuyLug_Col; Cancel leaves it and marks the entry invalid.
    ''' </summary>
    Public Sub LaunchForm(ByVal _Index As Integer, ByRef _GuyLug_Col As clsGuyLugDetail_Collection,
                          ByVal _ElevMax As Double, ByVal _ElevMin As Double, ByVal _ElevAdj As Double,
                          ByVal _Units As String, ByVal _EnableGuySysEntries As Boolean)
        index = _Index
        GuyLug_Col = _GuyLug_Col
        Form_GuyLug_Col = Nothing
        Elev_Max = _ElevMax
        Elev_Min = _ElevMin
        Elev_Adj = _ElevAdj
        Units_Form = _Units
        EnableGuySysEntries = _EnableGuySysEntries
        IsValidData = True
        Me.ShowDialog()
        If Form_GuyLug_Col IsNot Nothing Then _GuyLug_Col = Form_GuyLug_Col
    End Sub

    ''' <summary>
    ''' Replaces the lug at index with the values on the form, checked as AddGuyLug checks them.
    ''' </summary>
    Private Sub UpdateGuyLug(ByVal index As Integer)
        Dim Count As Integer = GuyLug_Col.Count
        AddGuyLug(index)
        If GuyLug_Col.Count = Count Then Exit Sub
        Dim Edited As clsGuyLugDetail = GuyLug_Col(Count)
        GuyLug_Col.RemoveAt(Count)
        Dim Tail As New List(Of clsGuyLugDetail)
        While GuyLug_Col.Count > index
            Tail.Add(GuyLug_Col(index))
            GuyLug_Col.RemoveAt(index)
        End While
        Tail(0) = Edited
        For Each G As clsGuyLugDetail In Tail
            GuyLug_Col.Add(G)
        Next
    End Sub

    ''' <summary>
    ''' The wire type follows the Rope / Strand radio buttons.
    ''' </summary>
    Private Sub UpdateGuyWireType()
        IsWireRope = rbRope.Checked
    End Sub
End Class
