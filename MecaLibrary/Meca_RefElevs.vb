Namespace MecaLibrary
    ''' <summary>
    ''' Reference elevations of the project: the distance from the base of the stack to grade,
    ''' the grade elevation, the enclosure (shielded) elevation and whether the report shows
    ''' plant elevations.
    ''' </summary>
    Public Module Meca_RefElevs

        Public Class clsRefElevs
            Private _Base_Dist As Double
            Private _Grade_Elev As Double
            Private _Encl_Elev As Double
            Private _Plant_Elevs As Boolean

            ''' <summary>Height of the base of the stack above grade (ft).</summary>
            Public Property Base_Dist() As Double
                Get
                    Return _Base_Dist
                End Get
                Set(ByVal value As Double)
                    _Base_Dist = value
                End Set
            End Property
            ''' <summary>Plant elevation of grade (ft).</summary>
            Public Property Grade_Elev() As Double
                Get
                    Return _Grade_Elev
                End Get
                Set(ByVal value As Double)
                    _Grade_Elev = value
                End Set
            End Property
            ''' <summary>Elevation up to which the stack is enclosed and shielded from wind (ft).</summary>
            Public Property Encl_Elev() As Double
                Get
                    Return _Encl_Elev
                End Get
                Set(ByVal value As Double)
                    _Encl_Elev = value
                End Set
            End Property
            ''' <summary>True when elevations are shown as plant elevations.</summary>
            Public Property Plant_Elevs() As Boolean
                Get
                    Return _Plant_Elevs
                End Get
                Set(ByVal value As Boolean)
                    _Plant_Elevs = value
                End Set
            End Property

            ''' <summary>
            ''' The amount added to a stack elevation to show it: grade plus base distance with
            ''' plant elevations, otherwise 0.
            ''' </summary>
            Public Function Elev_Adj() As Double
                If Plant_Elevs Then
                    Return Grade_Elev + Base_Dist
                Else
                    Return 0
                End If
            End Function

            ''' <summary>
            ''' Note for the report telling that elevations are plant elevations.
            ''' </summary>
            Public Function Elev_Adj_Note(ByVal Units As String) As String
                Return "Note: Elevations are plant elevations. Stack base elevation = Grade " &
                    MecaUnits.Unit_Elev.SendStrToForm(Grade_Elev, Units, True, False) & " + " &
                    MecaUnits.Unit_Elev.SendStrToForm(Base_Dist, Units, True, False) & " = " &
                    MecaUnits.Unit_Elev.SendStrToForm(Elev_Adj, Units, True, False)
            End Function

            Public Function Clone() As clsRefElevs
                Return DirectCast(Me.MemberwiseClone, clsRefElevs)
            End Function

            ''' <summary>
            ''' Reads or writes the reference elevations. Extraction keeps them as they are.
            ''' </summary>
            Public Sub FileIO(ByVal objSR As System.IO.StreamReader, ByVal objSW As System.IO.StreamWriter, ByVal ReadOrWrite As String,
                              ByVal Extract As Boolean, ByVal TopEl As Double, ByVal BotEl As Double)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "RefElev_Base_Dist", _Base_Dist, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "RefElev_Grade_Elev", _Grade_Elev, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "RefElev_Encl_Elev", _Encl_Elev, 0)
                MecaFileIO.LineIO(objSR, objSW, ReadOrWrite, "RefElev_Plant_Elevs", _Plant_Elevs, False)
            End Sub

            ''' <summary>
            ''' Reads the reference elevations from an old (v5295) file: section "=reference elevations"
            ''' holding base distance, grade elevation, enclosure elevation and the plant flag.
            ''' </summary>
            Public Sub FileIO_v5295(ByVal filename As String, ByVal VersionNumber As Integer)
                Dim V As List(Of String) = Read_v5295_Section(filename, "reference elevations")
                If V Is Nothing Then Exit Sub
                If V.Count > 0 Then Base_Dist = Val(V(0))
                If V.Count > 1 Then Grade_Elev = Val(V(1))
                If V.Count > 2 Then Encl_Elev = Val(V(2))
                If V.Count > 3 Then Plant_Elevs = (Val(V(3)) <> 0 Or V(3).Trim.ToUpper = "TRUE")
            End Sub
        End Class

        ''' <summary>
        ''' Reads one section of an old (v5295) project file. A section starts with a line
        ''' "=keyword" and runs to the next line starting with "="; lines starting with "*" are
        ''' comments. The values of the section are returned in order, split at commas, with
        ''' their quotes removed. Nothing is returned when the file or the section is missing.
        ''' </summary>
        Friend Function Read_v5295_Section(ByVal filename As String, ByVal keyword As String) As List(Of String)
            If Not System.IO.File.Exists(filename) Then Return Nothing
            Dim Values As List(Of String) = Nothing
            For Each Line As String In System.IO.File.ReadAllLines(filename)
                Dim L As String = Line.Trim
                If L.StartsWith("""") And L.EndsWith("""") And L.Length >= 2 Then L = L.Substring(1, L.Length - 2).Trim
                If L.StartsWith("=") Then
                    If Values IsNot Nothing Then Exit For
                    If String.Compare(L.Substring(1).Trim, keyword, True) = 0 Then Values = New List(Of String)
                ElseIf Values IsNot Nothing And Not L.StartsWith("*") And L.Length > 0 Then
                    For Each Tok As String In L.Split(","c)
                        Values.Add(Tok.Trim.Trim(""""c))
                    Next
                End If
            Next
            Return Values
        End Function

    End Module
End Namespace
