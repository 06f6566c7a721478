' Part of the stand-in for Extreme Optimization's Extreme.Mathematics.Optimization namespace (see
' QuadraticProgram.vb). MathNet.Numerics has no constrained quadratic programming, so this solves
' the program's optimality conditions, a linear complementarity problem, by Lemke's complementary
' pivoting with a lexicographic ratio test (which keeps degenerate programs from cycling).

Namespace Extreme.Mathematics.Optimization

    ''' <summary>
    ''' Minimises c'x + x'Hx/2 subject to rows g(k)'x &gt;= h(k) and x &gt;= 0, for a positive
    ''' semidefinite H. With multipliers u &gt;= 0 for the rows, the optimum is where
    ''' w = M z + q, w &gt;= 0, z &gt;= 0 and w'z = 0, with z = (x, u), M = [H, -G'; G, 0] and
    ''' q = (c, -h).
    ''' </summary>
    Friend NotInheritable Class ComplementaritySolver

        Private Const PivotTolerance As Double = 0.000000001
        Private Const TieTolerance As Double = 0.000000000001

        ''' <summary>Columns 0..N-1 hold w, N..2N-1 hold z, 2N holds the artificial z0, 2N+1 the right-hand side.</summary>
        Private ReadOnly _t As Double(,)
        Private ReadOnly _basis As Integer()
        Private ReadOnly _size As Integer

        Private Sub New(size As Integer)
            _size = size
            _t = New Double(size - 1, 2 * size + 1) {}
            _basis = New Integer(size - 1) {}
        End Sub

        ''' <summary>
        ''' Solves the program. On success X holds x and Duals the rows' multipliers u. A
        ''' ray ends the pivoting with status Failed: the program is infeasible or unbounded.
        ''' </summary>
        Friend Shared Function Solve(h As Double(,), c As Double(), g As IList(Of Double()), bounds As IList(Of Double),
                                     maxIterations As Integer) As ColumnSolution
            Dim n As Integer = c.Length, p As Integer = g.Count, size As Integer = n + p
            Dim s As New ComplementaritySolver(size)
            Dim z0 As Integer = 2 * size, rhs As Integer = 2 * size + 1
            For i As Integer = 0 To size - 1
                s._t(i, i) = 1
                s._t(i, z0) = -1
                s._basis(i) = i
            Next
            ' The tableau starts as w - M z - e z0 = q.
            For i As Integer = 0 To n - 1
                For j As Integer = 0 To n - 1
                    s._t(i, size + j) = -h(i, j)
                Next
                For k As Integer = 0 To p - 1
                    s._t(i, size + n + k) = g(k)(i)
                Next
                s._t(i, rhs) = c(i)
            Next
            For k As Integer = 0 To p - 1
                For j As Integer = 0 To n - 1
                    s._t(n + k, size + j) = -g(k)(j)
                Next
                s._t(n + k, rhs) = -bounds(k)
            Next

            Dim result As New ColumnSolution()
            Dim first As Integer = 0
            For i As Integer = 1 To size - 1
                If s._t(i, rhs) < s._t(first, rhs) Then first = i
            Next
            If s._t(first, rhs) < 0 Then
                ' z0 enters where q is most negative, which makes every right-hand side non-negative.
                s.Pivot(first, z0)
                Dim entering As Integer = size + first
                Dim iterations As Integer = 0
                Do
                    iterations += 1
                    If iterations > maxIterations Then
                        result.Status = AlgorithmStatus.IterationLimitExceeded
                        Return result
                    End If
                    Dim row As Integer = s.RatioTest(entering)
                    If row < 0 Then
                        result.Status = AlgorithmStatus.Failed
                        Return result
                    End If
                    Dim leaving As Integer = s._basis(row)
                    s.Pivot(row, entering)
                    If leaving = z0 Then Exit Do
                    ' The complement of the variable that left enters next.
                    entering = If(leaving < size, leaving + size, leaving - size)
                Loop
            End If

            Dim z As Double() = New Double(size - 1) {}
            For i As Integer = 0 To size - 1
                If s._basis(i) >= size AndAlso s._basis(i) < z0 Then z(s._basis(i) - size) = s._t(i, rhs)
            Next
            result.Status = AlgorithmStatus.Converged
            result.X = New Double(n - 1) {}
            Array.Copy(z, result.X, n)
            result.Duals = New Double(p - 1) {}
            Array.Copy(z, n, result.Duals, 0, p)
            Return result
        End Function

        ''' <summary>
        ''' The row whose basic variable leaves when the column enters: the least ratio, ties
        ''' going to z0 and then to the lexicographically least row of B^-1 over the pivot.
        ''' </summary>
        Private Function RatioTest(column As Integer) As Integer
            Dim rhs As Integer = 2 * _size + 1, z0 As Integer = 2 * _size
            Dim best As Double = Double.PositiveInfinity
            For i As Integer = 0 To _size - 1
                If _t(i, column) > PivotTolerance Then best = Math.Min(best, _t(i, rhs) / _t(i, column))
            Next
            If Double.IsPositiveInfinity(best) Then Return -1
            Dim chosen As Integer = -1
            For i As Integer = 0 To _size - 1
                If _t(i, column) <= PivotTolerance Then Continue For
                If _t(i, rhs) / _t(i, column) > best + TieTolerance * (1 + Math.Abs(best)) Then Continue For
                If _basis(i) = z0 Then Return i
                If chosen < 0 OrElse LexicallyLess(i, chosen, column) Then chosen = i
            Next
            Return chosen
        End Function

        Private Function LexicallyLess(a As Integer, b As Integer, column As Integer) As Boolean
            For k As Integer = 0 To _size - 1
                Dim va As Double = _t(a, k) / _t(a, column), vb As Double = _t(b, k) / _t(b, column)
                If va < vb - TieTolerance Then Return True
                If va > vb + TieTolerance Then Return False
            Next
            Return False
        End Function

        Private Sub Pivot(row As Integer, column As Integer)
            Dim last As Integer = 2 * _size + 1
            Dim p As Double = _t(row, column)
            For j As Integer = 0 To last
                _t(row, j) /= p
            Next
            For i As Integer = 0 To _size - 1
                If i = row Then Continue For
                Dim f As Double = _t(i, column)
                If f = 0 Then Continue For
                For j As Integer = 0 To last
                    _t(i, j) -= f * _t(row, j)
                Next
                _t(i, column) = 0
            Next
            _basis(row) = column
        End Sub

    End Class

End Namespace
