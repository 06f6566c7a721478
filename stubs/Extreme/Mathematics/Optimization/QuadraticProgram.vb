' Stand-in for Extreme Optimization's Extreme.Mathematics.Optimization.QuadraticProgram, written
' from its caller QPcode: a linear program (variables with linear costs and bounds, linear
' constraints) whose objective also has quadratic terms set by SetQuadraticCoefficient. The
' objective is c'x + x'Hx/2, the coefficient of variables i and j being H(i, j) = H(j, i). The
' change of variables to non-negative columns is done with MathNet.Numerics matrices; the program
' is then solved through its optimality conditions (ComplementaritySolver.vb).


Namespace Extreme.Mathematics.Optimization

    ''' <summary>A convex quadratic program with linear constraints and bounded variables.</summary>
    Public Class QuadraticProgram
        Inherits LinearProgram

        Private Const MaxIterations As Integer = 200000
        Private ReadOnly _quadratic As New Dictionary(Of Integer, Dictionary(Of Integer, Double))

        ''' <summary>
        ''' Sets the Hessian entry H(i, j), and so H(j, i), of the two named variables: the
        ''' objective holds H(i, i)x(i)²/2 for a variable with itself and H(i, j)x(i)x(j) for two.
        ''' </summary>
        Public Sub SetQuadraticCoefficient(variableName1 As String, variableName2 As String, value As Double)
            Dim i As Integer = IndexOf(variableName1), j As Integer = IndexOf(variableName2)
            SetEntry(i, j, value)
            SetEntry(j, i, value)
        End Sub

        Private Function IndexOf(name As String) As Integer
            Dim found As Integer = Variables.FindIndex(Function(v) v.Name = name)
            If found < 0 Then Throw New ArgumentException("There is no variable named '" & name & "'.", NameOf(name))
            Return found
        End Function

        Private Sub SetEntry(i As Integer, j As Integer, value As Double)
            If Not _quadratic.ContainsKey(i) Then _quadratic(i) = New Dictionary(Of Integer, Double)
            _quadratic(i)(j) = value
        End Sub

        Private Function Hessian() As LA.Matrix(Of Double)
            Dim n As Integer = Variables.Count
            Dim h As LA.Matrix(Of Double) = LA.Matrix(Of Double).Build.Dense(n, n)
            For Each row As KeyValuePair(Of Integer, Dictionary(Of Integer, Double)) In _quadratic
                For Each entry As KeyValuePair(Of Integer, Double) In row.Value
                    h(row.Key, entry.Key) = entry.Value
                Next
            Next
            Return h
        End Function

        Friend Overrides Function ObjectiveAt(x As Double()) As Double
            Dim v As LA.Vector(Of Double) = LA.Vector(Of Double).Build.DenseOfArray(x)
            Return MyBase.ObjectiveAt(x) + 0.5 * (v * Hessian() * v)
        End Function

        ''' <summary>
        ''' Minimises sense * objective. With x = offset + S x' over the standard form's columns,
        ''' the columns' program has Hessian S'HS and linear costs S'(c + H offset).
        ''' </summary>
        Friend Overrides Function SolveRelaxation(lower As Double(), upper As Double(), sense As Double) As ProgramSolution
            Dim form As StandardForm = Rewrite(lower, upper)
            If form.BoundsConflict Then Return New ProgramSolution With {.Status = AlgorithmStatus.Infeasible}
            Dim n As Integer = Variables.Count, cols As Integer = form.ColumnCount
            Dim s As LA.Matrix(Of Double) = LA.Matrix(Of Double).Build.Dense(n, cols)
            For k As Integer = 0 To cols - 1
                s(form.ColumnVariable(k), k) = form.ColumnSign(k)
            Next
            Dim h As LA.Matrix(Of Double) = sense * Hessian()
            Dim c As LA.Vector(Of Double) = LA.Vector(Of Double).Build.DenseOfArray(LinearCosts(sense)) + h * LA.Vector(Of Double).Build.DenseOfArray(form.Offset)
            Dim columnHessian As Double(,) = (s.Transpose() * h * s).ToArray()
            Dim columnCosts As Double() = (s.Transpose() * c).ToArray()

            ' Every row is put as g'x >= b; an equality becomes a pair.
            Dim g As New List(Of Double()), b As New List(Of Double), owner As New List(Of Integer), weight As New List(Of Double)
            For i As Integer = 0 To form.Rows.Count - 1
                Dim row As Double() = form.Rows(i)
                If form.RowTypes(i) <> ConstraintType.LessThanOrEqual Then
                    g.Add(row) : b.Add(form.Rhs(i)) : owner.Add(i) : weight.Add(1)
                End If
                If form.RowTypes(i) <> ConstraintType.GreaterThanOrEqual Then
                    g.Add(row.Select(Function(a) -a).ToArray()) : b.Add(-form.Rhs(i)) : owner.Add(i) : weight.Add(-1)
                End If
            Next

            Dim solved As ColumnSolution = ComplementaritySolver.Solve(columnHessian, columnCosts, g, b, MaxIterations)
            If solved.Status = AlgorithmStatus.Failed Then
                ' Lemke's method ends on a ray when the program has no feasible point or no
                ' minimum; a feasibility run of the simplex method tells which.
                Dim feasible As ColumnSolution = SimplexSolver.Solve(form.Rows, form.RowTypes, form.Rhs, New Double(cols - 1) {}, MaxIterations)
                solved.Status = If(feasible.Status = AlgorithmStatus.Infeasible, AlgorithmStatus.Infeasible, AlgorithmStatus.Unbounded)
            End If
            If solved.Status = AlgorithmStatus.Converged Then
                ' A row's dual is its multiplier, turned back for the rows that were negated.
                Dim rowDuals As Double() = New Double(form.Rows.Count - 1) {}
                For k As Integer = 0 To g.Count - 1
                    rowDuals(owner(k)) += weight(k) * solved.Duals(k)
                Next
                solved.Duals = rowDuals
            End If
            Return ProgramSolution.FromColumns(solved, form, ConstraintCount)
        End Function

    End Class

End Namespace
