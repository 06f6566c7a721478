' Part of the stand-in for Extreme Optimization's Extreme.Mathematics.Optimization namespace (see
' LinearProgram.vb): it rewrites a program with bounded variables into the form that the solvers
' work on, in which every column is non-negative and every bound is a constraint row.

Namespace Extreme.Mathematics.Optimization

    ''' <summary>
    ''' A program rewritten over non-negative columns. Each original variable x(j) becomes
    ''' Offset(j) plus a signed sum of columns: x = l + x' when the lower bound l is finite (with a
    ''' row x' &lt;= u - l when the upper bound u is finite too), x = u - x' when only u is finite,
    ''' and x = x' - x'' when neither is. The user's constraints come first among the rows, in the
    ''' order they were added, followed by the upper-bound rows.
    ''' </summary>
    Friend NotInheritable Class StandardForm

        ''' <summary>Bounds at or beyond this size are treated as infinite (callers pass Double.MaxValue).</summary>
        Friend Const Infinite As Double = 1.0E+300

        Friend ReadOnly ColumnVariable As New List(Of Integer)
        Friend ReadOnly ColumnSign As New List(Of Double)
        Friend ReadOnly Offset As Double()
        Friend ReadOnly Rows As New List(Of Double())
        Friend ReadOnly RowTypes As New List(Of ConstraintType)
        Friend ReadOnly Rhs As New List(Of Double)
        ''' <summary>True when some variable's lower bound lies above its upper bound.</summary>
        Friend ReadOnly BoundsConflict As Boolean

        Friend Sub New(lower As Double(), upper As Double(), constraints As IList(Of LinearConstraint))
            Dim n As Integer = lower.Length
            Offset = New Double(n - 1) {}
            Dim boundRows As New List(Of KeyValuePair(Of Integer, Double))
            For j As Integer = 0 To n - 1
                Dim l As Double = lower(j), u As Double = upper(j)
                If l > u Then BoundsConflict = True
                If l > -Infinite Then
                    Offset(j) = l
                    AddColumn(j, 1)
                    If u < Infinite Then boundRows.Add(New KeyValuePair(Of Integer, Double)(ColumnVariable.Count - 1, Math.Max(0, u - l)))
                ElseIf u < Infinite Then
                    Offset(j) = u
                    AddColumn(j, -1)
                Else
                    AddColumn(j, 1)
                    AddColumn(j, -1)
                End If
            Next
            For Each con As LinearConstraint In constraints
                Dim row As Double() = New Double(ColumnCount - 1) {}
                Dim b As Double = con.RightHandSide
                For k As Integer = 0 To ColumnCount - 1
                    row(k) = Coefficient(con, ColumnVariable(k)) * ColumnSign(k)
                Next
                For j As Integer = 0 To n - 1
                    b -= Coefficient(con, j) * Offset(j)
                Next
                AddRow(row, con.ConstraintType, b)
            Next
            For Each bound As KeyValuePair(Of Integer, Double) In boundRows
                Dim row As Double() = New Double(ColumnCount - 1) {}
                row(bound.Key) = 1
                AddRow(row, ConstraintType.LessThanOrEqual, bound.Value)
            Next
        End Sub

        Friend ReadOnly Property ColumnCount As Integer
            Get
                Return ColumnVariable.Count
            End Get
        End Property

        Private Sub AddColumn(variable As Integer, sign As Double)
            ColumnVariable.Add(variable)
            ColumnSign.Add(sign)
        End Sub

        Private Sub AddRow(row As Double(), type As ConstraintType, b As Double)
            Rows.Add(row)
            RowTypes.Add(type)
            Rhs.Add(b)
        End Sub

        Private Shared Function Coefficient(con As LinearConstraint, j As Integer) As Double
            Return If(j < con.Coefficients.Length, con.Coefficients(j), 0.0)
        End Function

        ''' <summary>The columns' coefficients for a linear function of the original variables.</summary>
        Friend Function ColumnCosts(costs As Double()) As Double()
            Dim result As Double() = New Double(ColumnCount - 1) {}
            For k As Integer = 0 To ColumnCount - 1
                result(k) = costs(ColumnVariable(k)) * ColumnSign(k)
            Next
            Return result
        End Function

        ''' <summary>The original variables' values for the columns' values.</summary>
        Friend Function Expand(columns As Double()) As Double()
            Dim x As Double() = CType(Offset.Clone(), Double())
            For k As Integer = 0 To ColumnCount - 1
                x(ColumnVariable(k)) += ColumnSign(k) * columns(k)
            Next
            Return x
        End Function

    End Class

End Namespace
