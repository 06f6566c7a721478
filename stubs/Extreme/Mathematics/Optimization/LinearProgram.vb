' Stand-in for Extreme Optimization's Extreme.Mathematics.Optimization.LinearProgram, written from
' how the optimisation procedures (LP11Code, MILPcode, TransAlgCode, AssignmentCode) use it: they
' add continuous, integer and binary variables with their objective coefficients and bounds, add
' linear constraints, choose minimum or maximum, call Solve, and read Status, OptimalValue, the
' solution vector and the dual solution. Linear programs are solved by the simplex method
' (SimplexSolver.vb); integer and binary variables by depth-first branch and bound on them.

Namespace Extreme.Mathematics.Optimization

    ''' <summary>A linear program, optionally with integer or binary variables.</summary>
    Public Class LinearProgram

        Private Const MaxIterations As Integer = 200000
        Private Const MaxNodes As Integer = 20000
        Private Const IntegerTolerance As Double = 0.000001

        Private ReadOnly _variables As New List(Of LinearProgramVariable)
        Private ReadOnly _constraints As New List(Of LinearConstraint)
        Private _solution As Double()
        Private _duals As Double()

        Public Property ExtremumType As ExtremumType = ExtremumType.Minimum

        ''' <summary>How the last Solve ended.</summary>
        Public ReadOnly Property Status As AlgorithmStatus = AlgorithmStatus.NoResult

        ''' <summary>The objective's value at the solution of the last Solve (NaN without one).</summary>
        Public ReadOnly Property OptimalValue As Double = Double.NaN

        ''' <summary>Adds a continuous variable x &gt;= 0.</summary>
        Public Function AddVariable(name As String, cost As Double) As LinearProgramVariable
            Return AddVariable(name, cost, 0, Double.PositiveInfinity)
        End Function

        ''' <summary>Adds a continuous variable with the given bounds (Double.MaxValue means none).</summary>
        Public Function AddVariable(name As String, cost As Double, lowerBound As Double, upperBound As Double) As LinearProgramVariable
            Return Add(name, cost, lowerBound, upperBound, VariableKind.Continuous)
        End Function

        ''' <summary>Adds a variable that takes the whole numbers 0, 1, 2, ...</summary>
        Public Function AddIntegerVariable(name As String, cost As Double) As LinearProgramVariable
            Return Add(name, cost, 0, Double.PositiveInfinity, VariableKind.Integer)
        End Function

        ''' <summary>Adds a variable that takes 0 or 1.</summary>
        Public Function AddBinaryVariable(name As String, cost As Double) As LinearProgramVariable
            Return Add(name, cost, 0, 1, VariableKind.Binary)
        End Function

        Private Function Add(name As String, cost As Double, lowerBound As Double, upperBound As Double, kind As VariableKind) As LinearProgramVariable
            Dim v As New LinearProgramVariable(name, cost, lowerBound, upperBound, kind)
            _variables.Add(v)
            Return v
        End Function

        ''' <summary>
        ''' Adds the constraint coefficients' x (relation) rightHandSide, coefficient j belonging to
        ''' the j-th variable added.
        ''' </summary>
        Public Function AddLinearConstraint(name As String, coefficients As Vector(Of Double), constraintType As ConstraintType,
                                            rightHandSide As Double) As LinearConstraint
            If coefficients Is Nothing Then Throw New ArgumentNullException(NameOf(coefficients))
            Dim c As New LinearConstraint(name, coefficients.ToArray(), constraintType, rightHandSide)
            _constraints.Add(c)
            Return c
        End Function

        Friend ReadOnly Property ConstraintCount As Integer
            Get
                Return _constraints.Count
            End Get
        End Property

        Friend ReadOnly Property Variables As List(Of LinearProgramVariable)
            Get
                Return _variables
            End Get
        End Property

        ''' <summary>
        ''' Solves the program and returns the values of the variables in the order they were added.
        ''' When no solution was found (see Status) the values are NaN.
        ''' </summary>
        Public Function Solve() As Vector(Of Double)
            Dim n As Integer = _variables.Count
            Dim sense As Double = If(ExtremumType = ExtremumType.Maximum, -1.0, 1.0)
            Dim lower As Double() = New Double(n - 1) {}, upper As Double() = New Double(n - 1) {}
            Dim hasIntegers As Boolean = False
            For j As Integer = 0 To n - 1
                Dim v As LinearProgramVariable = _variables(j)
                lower(j) = If(v.LowerBound <= -StandardForm.Infinite, Double.NegativeInfinity, v.LowerBound)
                upper(j) = If(v.UpperBound >= StandardForm.Infinite, Double.PositiveInfinity, v.UpperBound)
                If v.Kind <> VariableKind.Continuous Then
                    hasIntegers = True
                    lower(j) = Math.Ceiling(lower(j) - IntegerTolerance)
                    upper(j) = Math.Floor(upper(j) + IntegerTolerance)
                End If
            Next

            Dim found As ProgramSolution = If(hasIntegers, BranchAndBound(lower, upper, sense), SolveRelaxation(lower, upper, sense))

            _Status = found.Status
            Dim hasSolution As Boolean = found.X IsNot Nothing AndAlso
                (found.Status = AlgorithmStatus.Converged OrElse found.Status = AlgorithmStatus.IterationLimitExceeded)
            _solution = New Double(n - 1) {}
            _duals = New Double(_constraints.Count - 1) {}
            For j As Integer = 0 To n - 1
                _solution(j) = If(hasSolution, found.X(j), Double.NaN)
                If hasSolution AndAlso _variables(j).Kind <> VariableKind.Continuous Then _solution(j) = Math.Round(_solution(j))
            Next
            For i As Integer = 0 To _constraints.Count - 1
                ' The solvers minimise sense * objective, so their duals are turned back with sense.
                _duals(i) = If(hasSolution, sense * found.Duals(i), Double.NaN)
            Next
            _OptimalValue = If(hasSolution, ObjectiveAt(_solution), Double.NaN)
            Return Vector.Create(_solution)
        End Function

        ''' <summary>
        ''' The dual values of the constraints, in the order they were added, from the last Solve:
        ''' the rate at which the optimal objective changes with each right-hand side. For a
        ''' program with integer variables they belong to the linear program at the best node.
        ''' </summary>
        Public Function GetDualSolution() As Vector(Of Double)
            If _duals Is Nothing Then Throw New InvalidOperationException("The program has not been solved.")
            Return Vector.Create(_duals)
        End Function

        ''' <summary>The objective at x: the linear costs, plus the quadratic terms of a quadratic program.</summary>
        Friend Overridable Function ObjectiveAt(x As Double()) As Double
            Dim f As Double = 0
            For j As Integer = 0 To x.Length - 1
                f += _variables(j).Cost * x(j)
            Next
            Return f
        End Function

        Friend Function LinearCosts(sense As Double) As Double()
            Return _variables.Select(Function(v) sense * v.Cost).ToArray()
        End Function

        Friend Function Rewrite(lower As Double(), upper As Double()) As StandardForm
            Return New StandardForm(lower, upper, _constraints)
        End Function

        ''' <summary>
        ''' Minimises sense * objective over the given bounds, ignoring integrality. X and Duals
        ''' (one per constraint, in the minimised sense) are set when Status is Converged.
        ''' </summary>
        Friend Overridable Function SolveRelaxation(lower As Double(), upper As Double(), sense As Double) As ProgramSolution
            Dim form As StandardForm = Rewrite(lower, upper)
            If form.BoundsConflict Then Return New ProgramSolution With {.Status = AlgorithmStatus.Infeasible}
            Dim cols As ColumnSolution = SimplexSolver.Solve(form.Rows, form.RowTypes, form.Rhs, form.ColumnCosts(LinearCosts(sense)), MaxIterations)
            Return ProgramSolution.FromColumns(cols, form, _constraints.Count)
        End Function

        ''' <summary>
        ''' Depth-first branch and bound on the integer and binary variables: each node solves the
        ''' relaxation, and a fractional value v of a variable splits the node into x &lt;= floor(v)
        ''' and x &gt;= floor(v) + 1. Nodes that cannot beat the best whole solution are dropped.
        ''' </summary>
        Private Function BranchAndBound(lower As Double(), upper As Double(), sense As Double) As ProgramSolution
            Dim best As ProgramSolution = Nothing
            Dim bestObjective As Double = Double.PositiveInfinity
            Dim rootStatus As AlgorithmStatus = AlgorithmStatus.NoResult
            Dim nodes As Integer = 0
            Dim pending As New Stack(Of Double()())
            pending.Push(New Double()() {lower, upper})
            Do While pending.Count > 0
                nodes += 1
                If nodes > MaxNodes Then
                    If best Is Nothing Then Return New ProgramSolution With {.Status = AlgorithmStatus.IterationLimitExceeded}
                    best.Status = AlgorithmStatus.IterationLimitExceeded
                    Return best
                End If
                Dim node As Double()() = pending.Pop()
                Dim relaxed As ProgramSolution = SolveRelaxation(node(0), node(1), sense)
                If nodes = 1 Then rootStatus = relaxed.Status
                If relaxed.Status <> AlgorithmStatus.Converged Then Continue Do
                Dim objective As Double = sense * ObjectiveAt(relaxed.X)
                If objective >= bestObjective - 0.000000001 * (1 + Math.Abs(bestObjective)) Then Continue Do

                Dim branchOn As Integer = -1, widest As Double = IntegerTolerance
                For j As Integer = 0 To _variables.Count - 1
                    If _variables(j).Kind = VariableKind.Continuous Then Continue For
                    Dim distance As Double = Math.Abs(relaxed.X(j) - Math.Round(relaxed.X(j)))
                    If distance > widest Then
                        widest = distance
                        branchOn = j
                    End If
                Next
                If branchOn < 0 Then
                    best = relaxed
                    bestObjective = objective
                    Continue Do
                End If

                Dim down As Double = Math.Floor(relaxed.X(branchOn))
                Dim upLower As Double() = CType(node(0).Clone(), Double()), upUpper As Double() = CType(node(1).Clone(), Double())
                upLower(branchOn) = down + 1
                Dim downLower As Double() = CType(node(0).Clone(), Double()), downUpper As Double() = CType(node(1).Clone(), Double())
                downUpper(branchOn) = down
                ' The branch nearer the relaxed value is explored first.
                If relaxed.X(branchOn) - down >= 0.5 Then
                    pending.Push(New Double()() {downLower, downUpper})
                    pending.Push(New Double()() {upLower, upUpper})
                Else
                    pending.Push(New Double()() {upLower, upUpper})
                    pending.Push(New Double()() {downLower, downUpper})
                End If
            Loop
            If best IsNot Nothing Then Return best
            Return New ProgramSolution With {.Status = If(rootStatus = AlgorithmStatus.Unbounded, AlgorithmStatus.Unbounded, AlgorithmStatus.Infeasible)}
        End Function

    End Class

    ''' <summary>A solve's outcome in terms of the program's own variables and constraints.</summary>
    Friend NotInheritable Class ProgramSolution
        Friend Status As AlgorithmStatus
        Friend X As Double()
        Friend Duals As Double()

        ''' <summary>Maps a solution over the standard form's columns back to the program.</summary>
        Friend Shared Function FromColumns(cols As ColumnSolution, form As StandardForm, constraintCount As Integer) As ProgramSolution
            Dim result As New ProgramSolution With {.Status = cols.Status}
            If cols.Status <> AlgorithmStatus.Converged Then Return result
            result.X = form.Expand(cols.X)
            result.Duals = New Double(constraintCount - 1) {}
            Array.Copy(cols.Duals, result.Duals, constraintCount)
            Return result
        End Function
    End Class

End Namespace
