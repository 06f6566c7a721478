' Part of the stand-in for Extreme Optimization's Extreme.Mathematics.Optimization namespace (see
' LinearProgram.vb). MathNet.Numerics has no linear programming, so this is a plain two-phase
' simplex method on a dense tableau, with Bland's rule so that degenerate programs (assignment and
' transportation problems are highly degenerate) cannot cycle.

Namespace Extreme.Mathematics.Optimization

    ''' <summary>The outcome of one solve of a program over non-negative columns.</summary>
    Friend NotInheritable Class ColumnSolution
        Friend Status As AlgorithmStatus
        ''' <summary>Values of the columns.</summary>
        Friend X As Double()
        ''' <summary>For each row, the rate at which the minimum changes with the row's right-hand side.</summary>
        Friend Duals As Double()
    End Class

    ''' <summary>Minimises c'x subject to rows (&lt;=, = or &gt;= a right-hand side) and x &gt;= 0.</summary>
    Friend NotInheritable Class SimplexSolver

        Private Const CostTolerance As Double = 0.000000001
        Private Const PivotTolerance As Double = 0.000000001

        Private ReadOnly _m As Integer
        Private ReadOnly _total As Integer
        Private ReadOnly _t As Double(,)
        Private ReadOnly _basis As Integer()
        Private ReadOnly _isArtificial As Boolean()
        Private ReadOnly _maxIterations As Integer
        Private _iterations As Integer

        Private Sub New(m As Integer, total As Integer, maxIterations As Integer)
            _m = m
            _total = total
            _t = New Double(m, total) {}
            _basis = New Integer(m - 1) {}
            _isArtificial = New Boolean(total - 1) {}
            _maxIterations = maxIterations
        End Sub

        Friend Shared Function Solve(rows As IList(Of Double()), types As IList(Of ConstraintType), rhs As IList(Of Double),
                                     costs As Double(), maxIterations As Integer) As ColumnSolution
            Dim m As Integer = rows.Count, n As Integer = costs.Length
            Dim rowSign As Double() = New Double(m - 1) {}
            Dim rowType As ConstraintType() = New ConstraintType(m - 1) {}
            Dim slackCount As Integer = 0, artificialCount As Integer = 0
            For i As Integer = 0 To m - 1
                ' Rows are turned so that every right-hand side is non-negative.
                rowSign(i) = If(rhs(i) < 0, -1.0, 1.0)
                rowType(i) = types(i)
                If rowSign(i) < 0 AndAlso types(i) <> ConstraintType.Equal Then
                    rowType(i) = If(types(i) = ConstraintType.LessThanOrEqual, ConstraintType.GreaterThanOrEqual, ConstraintType.LessThanOrEqual)
                End If
                If rowType(i) <> ConstraintType.Equal Then slackCount += 1
                If rowType(i) <> ConstraintType.LessThanOrEqual Then artificialCount += 1
            Next

            Dim s As New SimplexSolver(m, n + slackCount + artificialCount, maxIterations)
            Dim rhsColumn As Integer = s._total
            ' The column that starts basic in each row; its tableau column stays B^-1 e(i).
            Dim initial As Integer() = New Integer(m - 1) {}
            Dim nextSlack As Integer = n, nextArtificial As Integer = n + slackCount
            For i As Integer = 0 To m - 1
                For k As Integer = 0 To n - 1
                    s._t(i, k) = rowSign(i) * rows(i)(k)
                Next
                s._t(i, rhsColumn) = rowSign(i) * rhs(i)
                Select Case rowType(i)
                    Case ConstraintType.LessThanOrEqual
                        s._t(i, nextSlack) = 1
                        initial(i) = nextSlack
                        nextSlack += 1
                    Case ConstraintType.GreaterThanOrEqual
                        s._t(i, nextSlack) = -1
                        nextSlack += 1
                        s._t(i, nextArtificial) = 1
                        initial(i) = nextArtificial
                        s._isArtificial(nextArtificial) = True
                        nextArtificial += 1
                    Case Else
                        s._t(i, nextArtificial) = 1
                        initial(i) = nextArtificial
                        s._isArtificial(nextArtificial) = True
                        nextArtificial += 1
                End Select
                s._basis(i) = initial(i)
            Next

            Dim result As New ColumnSolution()
            Dim status As AlgorithmStatus

            ' Phase 1: minimise the sum of the artificial columns.
            If artificialCount > 0 Then
                Dim phase1 As Double() = New Double(s._total - 1) {}
                Dim largest As Double = 0
                For j As Integer = 0 To s._total - 1
                    If s._isArtificial(j) Then phase1(j) = 1
                Next
                For i As Integer = 0 To m - 1
                    largest = Math.Max(largest, Math.Abs(s._t(i, rhsColumn)))
                Next
                s.PriceOut(phase1)
                status = s.Iterate(False)
                If status = AlgorithmStatus.IterationLimitExceeded Then
                    result.Status = status
                    Return result
                End If
                If -s._t(m, rhsColumn) > 0.0000001 * (1 + largest) Then
                    result.Status = AlgorithmStatus.Infeasible
                    Return result
                End If
                ' Artificial columns left basic at zero are pivoted out where the row allows it;
                ' a row that allows it nowhere is redundant and keeps its artificial at zero.
                For i As Integer = 0 To m - 1
                    If Not s._isArtificial(s._basis(i)) Then Continue For
                    For j As Integer = 0 To s._total - 1
                        If Not s._isArtificial(j) AndAlso Math.Abs(s._t(i, j)) > PivotTolerance Then
                            s.Pivot(i, j)
                            Exit For
                        End If
                    Next
                Next
            End If

            ' Phase 2: minimise the program's own costs; artificial columns may not re-enter.
            Dim phase2 As Double() = New Double(s._total - 1) {}
            Array.Copy(costs, phase2, n)
            s.PriceOut(phase2)
            status = s.Iterate(True)
            result.Status = status
            If status <> AlgorithmStatus.Converged Then Return result

            result.X = New Double(n - 1) {}
            For i As Integer = 0 To m - 1
                If s._basis(i) < n Then result.X(s._basis(i)) = s._t(i, rhsColumn)
            Next
            ' With zero cost on the starting column of row i, its reduced cost is -y(i).
            result.Duals = New Double(m - 1) {}
            For i As Integer = 0 To m - 1
                result.Duals(i) = -rowSign(i) * s._t(m, initial(i))
            Next
            Return result
        End Function

        ''' <summary>Fills the objective row with the reduced costs of the given costs for the current basis.</summary>
        Private Sub PriceOut(costs As Double())
            For j As Integer = 0 To _total
                Dim d As Double = If(j < _total, costs(j), 0.0)
                For i As Integer = 0 To _m - 1
                    d -= costs(_basis(i)) * _t(i, j)
                Next
                _t(_m, j) = d
            Next
        End Sub

        ''' <summary>Simplex steps with Bland's rule until no column improves the objective.</summary>
        Private Function Iterate(forbidArtificial As Boolean) As AlgorithmStatus
            Do
                Dim entering As Integer = -1
                For j As Integer = 0 To _total - 1
                    If forbidArtificial AndAlso _isArtificial(j) Then Continue For
                    If _t(_m, j) < -CostTolerance Then
                        entering = j
                        Exit For
                    End If
                Next
                If entering < 0 Then Return AlgorithmStatus.Converged

                Dim leaving As Integer = -1
                Dim best As Double = Double.PositiveInfinity
                For i As Integer = 0 To _m - 1
                    If _t(i, entering) > PivotTolerance Then
                        Dim ratio As Double = _t(i, _total) / _t(i, entering)
                        If ratio < best - 0.000000000001 OrElse (ratio <= best + 0.000000000001 AndAlso _basis(i) < _basis(leaving)) Then
                            best = ratio
                            leaving = i
                        End If
                    End If
                Next
                If leaving < 0 Then Return AlgorithmStatus.Unbounded

                _iterations += 1
                If _iterations > _maxIterations Then Return AlgorithmStatus.IterationLimitExceeded
                Pivot(leaving, entering)
            Loop
        End Function

        Private Sub Pivot(row As Integer, column As Integer)
            Dim p As Double = _t(row, column)
            For j As Integer = 0 To _total
                _t(row, j) /= p
            Next
            For i As Integer = 0 To _m
                If i = row Then Continue For
                Dim f As Double = _t(i, column)
                If f = 0 Then Continue For
                For j As Integer = 0 To _total
                    _t(i, j) -= f * _t(row, j)
                Next
                _t(i, column) = 0
            Next
            _basis(row) = column
        End Sub

    End Class

End Namespace
