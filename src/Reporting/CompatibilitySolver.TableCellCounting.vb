Namespace Reporting
    Partial Friend NotInheritable Class CompatibilitySolver

        ''' <summary>The report's rulers, in their plainest form.</summary>
        Private Sub LoadRulerData()
            Rulers = AutoReportModule.PlainRulers(UBound(Rulers))
        End Sub

        ''' <summary>
        ''' The number of ways to choose k of n factors, n! / (k! (n - k)!): the number of terms of
        ''' order k in the binomial expansion. 0 when k is outside 0 to n.
        ''' </summary>
        Private Sub ComputeBinomial(ByVal n As Integer, ByVal k As Integer, ByRef result As Integer)
            Dim value As Double = 1
            If k < 0 Or k > n Then
                result = 0
                Exit Sub
            End If
            For i As Integer = 1 To k
                value = value * (n - k + i) / i
            Next i
            result = CInt(value)
        End Sub

        ''' <summary>
        ''' Steps levels to the next cell as AdvanceCounters steps Counts, over the factors whose
        ''' fixed level (fixedLevels) is 0; factors held at a level keep it. Factor i runs from 1 to
        ''' maxLevels(i).
        ''' </summary>
        Private Sub AdvanceCounters(ByVal count As Integer, ByRef maxLevels() As Integer, ByRef fixedLevels() As Integer, ByRef fixedOrders() As Integer, ByRef levels() As Integer)
            For i As Integer = 1 To count
                If fixedLevels(i) = 0 Then
                    levels(i) = levels(i) + 1
                    If levels(i) <= maxLevels(i) Then Exit Sub
                    levels(i) = 1
                End If
            Next i
        End Sub

        ''' <summary>
        ''' Collapses table (cells 1 to tableSize, factor 1 varying fastest, factor i with levels(i)
        ''' levels) onto the margin of the factors that config lists (factor numbers, ended by 0):
        ''' the marginal totals go into margin from index start, the first listed factor varying
        ''' fastest. Nothing is written past marginSize.
        ''' </summary>
        Private Sub AccumulateTerms(ByVal count As Integer, ByRef table() As Double, ByRef margin() As Double, ByVal start As Integer, ByVal tableSize As Integer, ByVal marginSize As Integer, ByRef levels() As Integer, ByRef config() As Integer)
            Dim cellLevels(count) As Integer
            Dim cells As Integer = MarginCellCount(count, levels, config)
            If start + cells - 1 > marginSize Then Exit Sub
            For j As Integer = start To start + cells - 1
                margin(j) = 0
            Next j
            For i As Integer = 1 To TableCellCount(count, levels, tableSize)
                margin(start + MarginIndex(count, levels, config, cellLevels) - 1) += table(i)
                NextCell(count, levels, cellLevels)
            Next i
        End Sub

        ''' <summary>
        ''' One proportional fitting step: scales every fitted cell so that the fitted margin
        ''' (fitMargin from 1, as AccumulateTerms collapsed it) matches the observed margin
        ''' (obsMargin from start) of the factors that config lists; a cell whose fitted margin is
        ''' not positive becomes 0. maxDeviation is raised to the largest absolute difference
        ''' between the two margins.
        ''' </summary>
        Private Sub ComputeCorrectionTerms(ByVal count As Integer, ByRef fit() As Double, ByRef fitMargin() As Double, ByRef obsMargin() As Double, ByVal start As Integer, ByVal tableSize As Integer, ByVal fitMarginSize As Integer, ByVal obsMarginSize As Integer, ByRef levels() As Integer, ByRef config() As Integer, ByRef maxDeviation As Double)
            Dim cellLevels(count) As Integer
            Dim cells As Integer = MarginCellCount(count, levels, config)
            Dim j As Integer
            If cells > fitMarginSize Or start + cells - 1 > obsMarginSize Then Exit Sub
            For j = 1 To cells
                If Math.Abs(obsMargin(start + j - 1) - fitMargin(j)) > maxDeviation Then maxDeviation = Math.Abs(obsMargin(start + j - 1) - fitMargin(j))
            Next j
            For i As Integer = 1 To TableCellCount(count, levels, tableSize)
                j = MarginIndex(count, levels, config, cellLevels)
                If fitMargin(j) > 0 Then
                    fit(i) = fit(i) * obsMargin(start + j - 1) / fitMargin(j)
                Else
                    fit(i) = 0
                End If
                NextCell(count, levels, cellLevels)
            Next i
        End Sub

        ''' <summary>The number of cells of the margin of the factors config lists.</summary>
        Private Function MarginCellCount(ByVal count As Integer, ByRef levels() As Integer, ByRef config() As Integer) As Integer
            MarginCellCount = 1
            For k As Integer = 1 To count
                If config(k) <= 0 Then Exit For
                MarginCellCount = MarginCellCount * levels(config(k))
            Next k
        End Function

        ''' <summary>The number of cells of the full table, at most tableSize.</summary>
        Private Function TableCellCount(ByVal count As Integer, ByRef levels() As Integer, ByVal tableSize As Integer) As Integer
            TableCellCount = 1
            For k As Integer = 1 To count
                TableCellCount = TableCellCount * levels(k)
            Next k
            If TableCellCount > tableSize Then TableCellCount = tableSize
        End Function

        ''' <summary>
        ''' The 1-based index, in the margin of the factors config lists, of the cell whose levels
        ''' are cellLevels (0 standing for level 1).
        ''' </summary>
        Private Function MarginIndex(ByVal count As Integer, ByRef levels() As Integer, ByRef config() As Integer, ByRef cellLevels() As Integer) As Integer
            Dim size As Integer = 1
            MarginIndex = 1
            For k As Integer = 1 To count
                If config(k) <= 0 Then Exit For
                MarginIndex = MarginIndex + cellLevels(config(k)) * size
                size = size * levels(config(k))
            Next k
        End Function

        ''' <summary>Steps cellLevels (0-based) to the next cell, factor 1 varying fastest.</summary>
        Private Sub NextCell(ByVal count As Integer, ByRef levels() As Integer, ByRef cellLevels() As Integer)
            For k As Integer = 1 To count
                cellLevels(k) = cellLevels(k) + 1
                If cellLevels(k) < levels(k) Then Exit Sub
                cellLevels(k) = 0
            Next k
        End Sub

    End Class
End Namespace
