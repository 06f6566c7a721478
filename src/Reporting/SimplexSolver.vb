Namespace Reporting
''' <summary>
''' The two-phase simplex method on the tableau SensitivityReport builds: row 1 the objective to
''' maximise, then the less-than, greater-than and equal rows, in that order; column 1 the
''' right-hand sides (not negative), columns 2 to numVars + 1 the coefficients, negated in the
''' constraint rows; the last row is the work row of the first phase. Variables are numbered
''' 1 to numVars (decision), then one slack per less-than and greater-than row, then one
''' artificial per greater-than and equal row.
''' </summary>
Module SimplexSolver

    ''' <summary>
    ''' Solves the tableau in place. On return solveStatus is 0 for an optimum, 1 when the
    ''' objective is unbounded and -1 when no feasible point exists; basisRows(k) is the variable
    ''' basic in tableau row k + 1 (its value in column 1) and basisColumns(k) the variable heading
    ''' column k + 1; row 1 holds the objective value and the reduced costs.
    ''' </summary>
    Public Sub SolveSimplex(ByRef tableau(,) As Double, ByRef numConstraints As Integer, ByRef numVars As Integer, ByRef numLessThan As Integer, ByRef numGreaterThan As Integer, ByRef numEqual As Integer, ByRef tolerance As Double, ByRef solveStatus As Integer, ByRef basisColumns() As Integer, ByRef basisRows() As Integer)
        Dim m As Integer = numConstraints
        Dim n As Integer = numVars
        Dim eps As Double = Math.Abs(tolerance)
        Dim columnInUse(n) As Boolean
        Dim slackFlipped(numGreaterThan) As Boolean
        Dim i, k, pivotColumn, pivotRow As Integer
        Dim best, total As Double

        ReDim basisColumns(n)
        ReDim basisRows(m)
        For k = 1 To n
            basisColumns(k) = k
            columnInUse(k) = True
        Next k
        For i = 1 To m
            basisRows(i) = n + i
        Next i

        If numGreaterThan + numEqual > 0 Then
            ' First phase: the work row m + 2 is minus the sum of the greater-than and equal rows,
            ' so maximising it drives the artificial variables out of the basis.
            For k = 1 To n + 1
                total = 0
                For i = numLessThan + 1 To m
                    total += tableau(i + 1, k)
                Next i
                tableau(m + 2, k) = -total
            Next k
            Do
                pivotColumn = LargestEntry(tableau, m + 2, columnInUse, n, False, best)
                If best <= eps AndAlso tableau(m + 2, 1) < -eps Then
                    solveStatus = -1
                    Exit Sub
                End If
                If best <= eps AndAlso tableau(m + 2, 1) <= eps Then
                    ' The work row is 0: artificials still in the basis stand at level 0 and are
                    ' pivoted out where a column allows it.
                    For pivotRow = numLessThan + numGreaterThan + 1 To m
                        If basisRows(pivotRow) = n + pivotRow Then
                            pivotColumn = LargestEntryInRow(tableau, pivotRow + 1, columnInUse, n, best)
                            If best > eps Then
                                Pivot(tableau, m + 1, n, pivotRow, pivotColumn)
                                Exchange(basisColumns, basisRows, pivotRow, pivotColumn, n, numLessThan, numGreaterThan, columnInUse, slackFlipped, tableau, m, False)
                            End If
                        End If
                    Next pivotRow
                    ' Greater-than slacks that never left the basis get their rows' sign back.
                    For i = numLessThan + 1 To numLessThan + numGreaterThan
                        If Not slackFlipped(i - numLessThan) Then
                            For k = 1 To n + 1
                                tableau(i + 1, k) = -tableau(i + 1, k)
                            Next k
                        End If
                    Next i
                    Exit Do
                End If
                pivotRow = RatioRow(tableau, m, pivotColumn, eps)
                If pivotRow = 0 Then
                    solveStatus = -1
                    Exit Sub
                End If
                Pivot(tableau, m + 1, n, pivotRow, pivotColumn)
                Exchange(basisColumns, basisRows, pivotRow, pivotColumn, n, numLessThan, numGreaterThan, columnInUse, slackFlipped, tableau, m, True)
            Loop
        End If

        ' Second phase: the objective row itself.
        Do
            pivotColumn = LargestEntry(tableau, 1, columnInUse, n, False, best)
            If best <= eps Then
                solveStatus = 0
                Exit Sub
            End If
            pivotRow = RatioRow(tableau, m, pivotColumn, eps)
            If pivotRow = 0 Then
                solveStatus = 1
                Exit Sub
            End If
            Pivot(tableau, m, n, pivotRow, pivotColumn)
            Dim swap As Integer = basisColumns(pivotColumn)
            basisColumns(pivotColumn) = basisRows(pivotRow)
            basisRows(pivotRow) = swap
        Loop
    End Sub

    ''' <summary>
    ''' Swaps the entering column's variable with the leaving row's variable in the first phase.
    ''' A leaving artificial gives up its column for good; a greater-than slack that leaves the
    ''' basis for the first time has its column's sign turned and the work row adjusted.
    ''' </summary>
    Private Sub Exchange(ByRef basisColumns() As Integer, ByRef basisRows() As Integer, ByVal pivotRow As Integer, ByVal pivotColumn As Integer, ByVal n As Integer, ByVal numLessThan As Integer, ByVal numGreaterThan As Integer, ByRef columnInUse() As Boolean, ByRef slackFlipped() As Boolean, ByRef tableau(,) As Double, ByVal m As Integer, ByVal adjustSlack As Boolean)
        Dim leaving As Integer = basisRows(pivotRow)
        If leaving >= n + numLessThan + numGreaterThan + 1 Then
            columnInUse(pivotColumn) = False
        ElseIf adjustSlack AndAlso leaving >= n + numLessThan + 1 AndAlso leaving <= n + numLessThan + numGreaterThan Then
            Dim slack As Integer = leaving - numLessThan - n
            If Not slackFlipped(slack) Then
                slackFlipped(slack) = True
                tableau(m + 2, pivotColumn + 1) += 1
                For i As Integer = 1 To m + 2
                    tableau(i, pivotColumn + 1) = -tableau(i, pivotColumn + 1)
                Next i
            End If
        End If
        Dim swap As Integer = basisColumns(pivotColumn)
        basisColumns(pivotColumn) = basisRows(pivotRow)
        basisRows(pivotRow) = swap
    End Sub

    ''' <summary>The column (1 to n, in use) with the largest entry of the given tableau row.</summary>
    Private Function LargestEntry(ByRef tableau(,) As Double, ByVal row As Integer, ByRef columnInUse() As Boolean, ByVal n As Integer, ByVal absolute As Boolean, ByRef best As Double) As Integer
        Dim found As Integer = 0
        best = Double.NegativeInfinity
        For k As Integer = 1 To n
            If columnInUse(k) Then
                Dim value As Double = tableau(row, k + 1)
                If absolute Then value = Math.Abs(value)
                If found = 0 OrElse value > best Then
                    best = value
                    found = k
                End If
            End If
        Next k
        If found = 0 Then best = 0
        Return found
    End Function

    ''' <summary>The column (1 to n, in use) with the entry of largest size in the given row.</summary>
    Private Function LargestEntryInRow(ByRef tableau(,) As Double, ByVal row As Integer, ByRef columnInUse() As Boolean, ByVal n As Integer, ByRef best As Double) As Integer
        Return LargestEntry(tableau, row, columnInUse, n, True, best)
    End Function

    ''' <summary>
    ''' The constraint row (1 to m) that limits the entering column first: among rows whose entry
    ''' in that column is below -eps, the one with the least right-hand side over minus that entry;
    ''' 0 when no row limits it.
    ''' </summary>
    Private Function RatioRow(ByRef tableau(,) As Double, ByVal m As Integer, ByVal pivotColumn As Integer, ByVal eps As Double) As Integer
        Dim found As Integer = 0
        Dim best As Double = 0
        For i As Integer = 1 To m
            Dim entry As Double = tableau(i + 1, pivotColumn + 1)
            If entry < -eps Then
                Dim ratio As Double = -tableau(i + 1, 1) / entry
                If found = 0 OrElse ratio < best Then
                    best = ratio
                    found = i
                End If
            End If
        Next i
        Return found
    End Function

    ''' <summary>
    ''' Exchanges the basic variable of constraint row pivotRow with the variable of column
    ''' pivotColumn over tableau rows 1 to lastRow + 1 and columns 1 to n + 1.
    ''' </summary>
    Private Sub Pivot(ByRef tableau(,) As Double, ByVal lastRow As Integer, ByVal n As Integer, ByVal pivotRow As Integer, ByVal pivotColumn As Integer)
        Dim pr As Integer = pivotRow + 1
        Dim pc As Integer = pivotColumn + 1
        Dim inverse As Double = 1.0 / tableau(pr, pc)
        For i As Integer = 1 To lastRow + 1
            If i <> pr Then
                tableau(i, pc) *= inverse
                For k As Integer = 1 To n + 1
                    If k <> pc Then
                        tableau(i, k) -= tableau(pr, k) * tableau(i, pc)
                    End If
                Next k
            End If
        Next i
        For k As Integer = 1 To n + 1
            If k <> pc Then tableau(pr, k) = -tableau(pr, k) * inverse
        Next k
        tableau(pr, pc) = inverse
    End Sub

End Module
End Namespace
