' Stand-in for the file writers (devDept.Eyeshot.Translators) of the commercial 3D viewport
' library, which can't be had here. They write, plainly, what the viewport holds: an ASCII STL
' file of the triangles of its solids, meshes, surfaces and regions, and an IGES file listing
' the points of its entities. Only the members the project calls are here.

Imports System.Globalization
Imports System.IO
Imports System.Text
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry

Namespace devDept.Eyeshot.Translators

    ''' <summary>
    ''' What the writers share: the viewport, the file and the entities to write (visible ones
    ''' on layers that are turned on).
    ''' </summary>
    Public MustInherit Class WriteFileBase
        Private _viewportLayout As ViewportLayout
        Private _fileName As String

        Protected Sub New(ByVal viewportLayout As ViewportLayout, ByVal fileName As String)
            _viewportLayout = viewportLayout
            _fileName = fileName
        End Sub

        Public ReadOnly Property FileName() As String
            Get
                Return _fileName
            End Get
        End Property

        Protected ReadOnly Property ShownEntities() As IEnumerable(Of Entity)
            Get
                Dim layers As LayerKeyedCollection = _viewportLayout.Layers
                Return _viewportLayout.Entities.Where(Function(e) e.Visible AndAlso (layers.IndexOf(e.LayerName) < 0 OrElse layers(layers.IndexOf(e.LayerName)).Visible))
            End Get
        End Property

        Protected ReadOnly Property ViewportLayout() As ViewportLayout
            Get
                Return _viewportLayout
            End Get
        End Property

        ''' <summary>
        ''' Writes the file.
        ''' </summary>
        Public MustOverride Sub DoWork()

        Protected Shared Function Num(ByVal d As Double) As String
            Return d.ToString("0.0#########E+00", CultureInfo.InvariantCulture)
        End Function
    End Class

    ''' <summary>
    ''' Writes an ASCII STL file: one facet per triangle.
    ''' </summary>
    Public Class WriteSTL
        Inherits WriteFileBase

        Private _tolerance As Double

        ''' <summary>
        ''' The two flags are kept; the plain writer writes every shown entity in ASCII either way.
        ''' </summary>
        Public Sub New(ByVal viewportLayout As ViewportLayout, ByVal fileName As String, ByVal tolerance As Double, ByVal flag1 As Boolean, ByVal flag2 As Boolean)
            MyBase.New(viewportLayout, fileName)
            _tolerance = tolerance
        End Sub

        Public Overrides Sub DoWork()
            Dim name As String = Path.GetFileNameWithoutExtension(FileName)
            Using w As New StreamWriter(FileName, False, Encoding.ASCII)
                w.WriteLine("solid " & name)
                For Each e As Entity In ShownEntities
                    For Each t As Point3D() In e.GetTriangles()
                        Dim n As Vector3D = Vector3D.Cross(t(1) - t(0), t(2) - t(0))
                        n.Normalize()
                        w.WriteLine("  facet normal " & Num(n.X) & " " & Num(n.Y) & " " & Num(n.Z))
                        w.WriteLine("    outer loop")
                        For Each p As Point3D In t
                            w.WriteLine("      vertex " & Num(p.X) & " " & Num(p.Y) & " " & Num(p.Z))
                        Next
                        w.WriteLine("    endloop")
                        w.WriteLine("  endfacet")
                    Next
                Next
                w.WriteLine("endsolid " & name)
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' Writes an IGES file with one point entity (type 116) per defining point of each shown
    ''' entity, in the viewport's units.
    ''' </summary>
    Public Class WriteIGES
        Inherits WriteFileBase

        ''' <summary>
        ''' The flag is kept; the plain writer writes the points of every shown entity either way.
        ''' </summary>
        Public Sub New(ByVal viewportLayout As ViewportLayout, ByVal fileName As String, ByVal flag As Boolean)
            MyBase.New(viewportLayout, fileName)
        End Sub

        Private Shared Function Hollerith(ByVal s As String) As String
            Return s.Length.ToString(CultureInfo.InvariantCulture) & "H" & s
        End Function

        Private Shared Function Record(ByVal data As String, ByVal section As Char, ByVal seq As Integer) As String
            Return data.PadRight(72).Substring(0, 72) & section & seq.ToString(CultureInfo.InvariantCulture).PadLeft(7)
        End Function

        ''' <summary>
        ''' Splits parameter text into lines of at most maxLen characters at the delimiters.
        ''' </summary>
        Private Shared Function Wrap(ByVal text As String, ByVal maxLen As Integer) As List(Of String)
            Dim lines As New List(Of String)
            Dim cur As New StringBuilder()
            For Each part As String In text.Split(","c)
                Dim piece As String = If(cur.Length = 0, part, "," & part)
                If cur.Length + piece.Length > maxLen AndAlso cur.Length > 0 Then
                    lines.Add(cur.ToString() & ",")
                    cur.Clear()
                    cur.Append(part)
                Else
                    cur.Append(piece)
                End If
            Next
            If cur.Length > 0 Then lines.Add(cur.ToString())
            Return lines
        End Function

        Public Overrides Sub DoWork()
            Dim unitFlag As Integer, unitName As String
            Select Case ViewportLayout.Units
                Case linearUnitsType.Inches : unitFlag = 1 : unitName = "IN"
                Case linearUnitsType.Feet : unitFlag = 4 : unitName = "FT"
                Case linearUnitsType.Meters : unitFlag = 6 : unitName = "M"
                Case linearUnitsType.Centimeters : unitFlag = 10 : unitName = "CM"
                Case Else : unitFlag = 2 : unitName = "MM"
            End Select
            Dim stamp As String = Date.Now.ToString("yyyyMMdd.HHmmss", CultureInfo.InvariantCulture)
            Dim globals As String = String.Join(",", {"1H,", "1H;", Hollerith(Path.GetFileNameWithoutExtension(FileName)),
                Hollerith(Path.GetFileName(FileName)), Hollerith("Viewport stand-in"), Hollerith("1.0"), "32", "38", "6", "308", "15",
                Hollerith(Path.GetFileNameWithoutExtension(FileName)), "1.0", unitFlag.ToString(CultureInfo.InvariantCulture), Hollerith(unitName),
                "1", "0.0", Hollerith(stamp), "1.0E-06", "0.0", "", "", "11", "0"}) & ";"

            Dim dLines As New List(Of String)
            Dim pLines As New List(Of String)
            For Each e As Entity In ShownEntities
                For Each p As Point3D In e.GetPoints()
                    Dim dSeq As Integer = dLines.Count + 1
                    Dim firstP As Integer = pLines.Count + 1
                    Dim param As String = "116," & Num(p.X) & "," & Num(p.Y) & "," & Num(p.Z) & ",0;"
                    For Each l As String In Wrap(param, 64)
                        pLines.Add(Record(l.PadRight(64) & " " & dSeq.ToString(CultureInfo.InvariantCulture).PadLeft(7), "P"c, pLines.Count + 1))
                    Next
                    Dim count As Integer = pLines.Count - firstP + 1
                    dLines.Add(Record(String.Concat({"116", firstP.ToString(CultureInfo.InvariantCulture), "0", "0", "0", "0", "0", "0"}.Select(Function(f) f.PadLeft(8))) & "00000000", "D"c, dSeq))
                    dLines.Add(Record(String.Concat({"116", "0", "0", count.ToString(CultureInfo.InvariantCulture), "0", "", "", "POINT", "0"}.Select(Function(f) f.PadLeft(8))), "D"c, dSeq + 1))
                Next
            Next

            Using w As New StreamWriter(FileName, False, Encoding.ASCII)
                w.WriteLine(Record("IGES file of the points of the viewport entities.", "S"c, 1))
                Dim g As List(Of String) = Wrap(globals, 72)
                For i As Integer = 0 To g.Count - 1
                    w.WriteLine(Record(g(i), "G"c, i + 1))
                Next
                For Each l As String In dLines
                    w.WriteLine(l)
                Next
                For Each l As String In pLines
                    w.WriteLine(l)
                Next
                w.WriteLine(Record("S" & "1".PadLeft(7) & "G" & g.Count.ToString(CultureInfo.InvariantCulture).PadLeft(7) &
                                   "D" & dLines.Count.ToString(CultureInfo.InvariantCulture).PadLeft(7) &
                                   "P" & pLines.Count.ToString(CultureInfo.InvariantCulture).PadLeft(7), "T"c, 1))
            End Using
        End Sub
    End Class

End Namespace
