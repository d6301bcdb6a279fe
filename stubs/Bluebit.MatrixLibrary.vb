' Stand-in for the commercial dense-matrix library Bluebit.MatrixLibrary (Matrix, Vector), which
' can't be had here. It holds only the members the program calls, in the shape its callers use:
' 0-based indexers that grow the matrix or vector when an element past its size is assigned,
' Resize that keeps the content, column access, scaling, addition, conversions to and from
' Double(,). The inverse is handed on to MathNet.Numerics.

Namespace Bluebit.MatrixLibrary

    ''' <summary>
    ''' A dense matrix of Doubles, indexed (row, col) from 0. Assigning an element past the
    ''' current size grows the matrix to hold it; the new elements are 0.
    ''' </summary>
    Public Class Matrix

        Private _data(,) As Double = New Double(-1, -1) {}
        Private _rows As Integer
        Private _cols As Integer

        Public Sub New()
        End Sub

        Public Sub New(ByVal rows As Integer, ByVal cols As Integer)
            Resize(rows, cols)
        End Sub

        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Double
            Get
                If row < 0 OrElse row >= _rows OrElse col < 0 OrElse col >= _cols Then Throw New IndexOutOfRangeException()
                Return _data(row, col)
            End Get
            Set(ByVal value As Double)
                If row < 0 OrElse col < 0 Then Throw New IndexOutOfRangeException()
                If row >= _rows OrElse col >= _cols Then Grow(Math.Max(_rows, row + 1), Math.Max(_cols, col + 1))
                _data(row, col) = value
            End Set
        End Property

        ''' <summary>Number of rows; setting it resizes the matrix and keeps the content.</summary>
        Public Property Rows() As Integer
            Get
                Return _rows
            End Get
            Set(ByVal value As Integer)
                Resize(value, _cols)
            End Set
        End Property

        ''' <summary>Number of columns; setting it resizes the matrix and keeps the content.</summary>
        Public Property Cols() As Integer
            Get
                Return _cols
            End Get
            Set(ByVal value As Integer)
                Resize(_rows, value)
            End Set
        End Property

        ''' <summary>
        ''' Sets the size to rows x cols. Elements inside both sizes are kept, the new ones are 0.
        ''' </summary>
        Public Sub Resize(ByVal rows As Integer, ByVal cols As Integer)
            If rows < 0 OrElse cols < 0 Then Throw New ArgumentOutOfRangeException()
            ' What falls outside the new size is cleared, so a later grow shows zeros there.
            For i As Integer = 0 To _rows - 1
                For j As Integer = 0 To _cols - 1
                    If i >= rows OrElse j >= cols Then _data(i, j) = 0
                Next
            Next
            If rows > _data.GetLength(0) OrElse cols > _data.GetLength(1) Then Grow(rows, cols)
            _rows = rows
            _cols = cols
        End Sub

        ''' <summary>Sets every element to 0; the size stays.</summary>
        Public Sub Clear()
            Array.Clear(_data, 0, _data.Length)
        End Sub

        ''' <summary>
        ''' Copies the vector into column col, growing the matrix when the column or the vector's
        ''' length lies past its size. Rows past the vector's length are set to 0.
        ''' </summary>
        Public Sub SetColumn(ByVal col As Integer, ByVal v As Vector)
            If col < 0 Then Throw New IndexOutOfRangeException()
            If col >= _cols OrElse v.Length > _rows Then Grow(Math.Max(_rows, v.Length), Math.Max(_cols, col + 1))
            For i As Integer = 0 To _rows - 1
                If i < v.Length Then _data(i, col) = v(i) Else _data(i, col) = 0
            Next
        End Sub

        ''' <summary>A copy of column col as a vector of Rows elements.</summary>
        Public Function ColVector(ByVal col As Integer) As Vector
            If col < 0 OrElse col >= _cols Then Throw New IndexOutOfRangeException()
            Dim v As New Vector(_rows)
            For i As Integer = 0 To _rows - 1
                v(i) = _data(i, col)
            Next
            Return v
        End Function

        ''' <summary>A new matrix: every element multiplied by the scalar.</summary>
        Public Function Times(ByVal scalar As Double) As Matrix
            Dim m As New Matrix(_rows, _cols)
            For i As Integer = 0 To _rows - 1
                For j As Integer = 0 To _cols - 1
                    m._data(i, j) = _data(i, j) * scalar
                Next
            Next
            Return m
        End Function

        ''' <summary>The inverse of this square matrix (LU decomposition, MathNet.Numerics).</summary>
        Public Function Inverse() As Matrix
            If _rows <> _cols Then Throw New InvalidOperationException("Matrix must be square.")
            Return CType(MathNet.Numerics.LinearAlgebra.Matrix(Of Double).Build.DenseOfArray(Me.ToArray()).Inverse().ToArray(), Matrix)
        End Function

        ''' <summary>A deep copy.</summary>
        Public Function Clone() As Matrix
            Return CType(Me.ToArray(), Matrix)
        End Function

        ''' <summary>Element-wise sum; both matrices must have the same size.</summary>
        Public Shared Operator +(ByVal a As Matrix, ByVal b As Matrix) As Matrix
            If a._rows <> b._rows OrElse a._cols <> b._cols Then Throw New ArgumentException("Matrix dimensions must agree.")
            Dim m As New Matrix(a._rows, a._cols)
            For i As Integer = 0 To a._rows - 1
                For j As Integer = 0 To a._cols - 1
                    m._data(i, j) = a._data(i, j) + b._data(i, j)
                Next
            Next
            Return m
        End Operator

        ''' <summary>A copy of the elements as a Rows x Cols array.</summary>
        Public Shared Widening Operator CType(ByVal m As Matrix) As Double(,)
            If m Is Nothing Then Return Nothing
            Return m.ToArray()
        End Operator

        ''' <summary>A matrix holding a copy of the array.</summary>
        Public Shared Widening Operator CType(ByVal a As Double(,)) As Matrix
            If a Is Nothing Then Return Nothing
            Dim m As New Matrix(a.GetLength(0), a.GetLength(1))
            Array.Copy(a, m._data, a.Length)
            Return m
        End Operator

        ''' <summary>A one-column matrix holding a copy of the vector.</summary>
        Public Shared Widening Operator CType(ByVal v As Vector) As Matrix
            If v Is Nothing Then Return Nothing
            Dim m As New Matrix(v.Length, 1)
            m.SetColumn(0, v)
            Return m
        End Operator

        Private Function ToArray() As Double(,)
            Dim a(_rows - 1, _cols - 1) As Double
            For i As Integer = 0 To _rows - 1
                For j As Integer = 0 To _cols - 1
                    a(i, j) = _data(i, j)
                Next
            Next
            Return a
        End Function

        ''' <summary>
        ''' Makes room for at least rows x cols, keeping the content. The storage grows by half
        ''' again, so a matrix filled one element at a time is not copied at every step.
        ''' </summary>
        Private Sub Grow(ByVal rows As Integer, ByVal cols As Integer)
            Dim capR As Integer = _data.GetLength(0)
            Dim capC As Integer = _data.GetLength(1)
            If rows > capR OrElse cols > capC Then
                If rows > capR Then capR = Math.Max(rows, capR + capR \ 2)
                If cols > capC Then capC = Math.Max(cols, capC + capC \ 2)
                Dim d(capR - 1, capC - 1) As Double
                For i As Integer = 0 To _rows - 1
                    For j As Integer = 0 To _cols - 1
                        d(i, j) = _data(i, j)
                    Next
                Next
                _data = d
            End If
            _rows = Math.Max(_rows, rows)
            _cols = Math.Max(_cols, cols)
        End Sub

    End Class

    ''' <summary>
    ''' A vector of Doubles, indexed from 0. Assigning an element past its length grows it; the
    ''' new elements are 0.
    ''' </summary>
    Public Class Vector

        Private _data() As Double = New Double(-1) {}
        Private _length As Integer

        Public Sub New()
        End Sub

        Public Sub New(ByVal length As Integer)
            Resize(length)
        End Sub

        Default Public Property Item(ByVal index As Integer) As Double
            Get
                If index < 0 OrElse index >= _length Then Throw New IndexOutOfRangeException()
                Return _data(index)
            End Get
            Set(ByVal value As Double)
                If index < 0 Then Throw New IndexOutOfRangeException()
                If index >= _length Then
                    If index >= _data.Length Then Array.Resize(_data, Math.Max(index + 1, _data.Length + _data.Length \ 2))
                    _length = index + 1
                End If
                _data(index) = value
            End Set
        End Property

        Public ReadOnly Property Length() As Integer
            Get
                Return _length
            End Get
        End Property

        ''' <summary>Sets the length; elements inside it are kept, the new ones are 0.</summary>
        Public Sub Resize(ByVal length As Integer)
            If length < 0 Then Throw New ArgumentOutOfRangeException()
            If length > _data.Length Then
                Array.Resize(_data, length)
            ElseIf length < _length Then
                Array.Clear(_data, length, _length - length)
            End If
            _length = length
        End Sub

        ''' <summary>A deep copy.</summary>
        Public Function Clone() As Vector
            Dim v As New Vector(_length)
            Array.Copy(_data, v._data, _length)
            Return v
        End Function

        ''' <summary>Element-wise sum; both vectors must have the same length.</summary>
        Public Shared Operator +(ByVal a As Vector, ByVal b As Vector) As Vector
            If a._length <> b._length Then Throw New ArgumentException("Vector lengths must agree.")
            Dim v As New Vector(a._length)
            For i As Integer = 0 To a._length - 1
                v._data(i) = a._data(i) + b._data(i)
            Next
            Return v
        End Operator

    End Class

End Namespace
