Namespace Reporting
    Partial Friend NotInheritable Class ReportBuilder3

        ' The cell statistics 1 to 4 of the crosstab (the row labels 623568, 974556, 1108907 and
        ' 1108932 of WriteFullTable): counts, percent of the grand total, percent of the row total
        ' and percent of the column total. Each fills one cell: the caller leaves the data row in
        ' Interval, the column in ColumnCursor and the Matrix row in CurrentRow. Data cell (row,
        ' column) is at Cells(row + 1, column); row totals are in column _columnCount, column
        ' totals in row _rowCount + 1 (see ComputeIndices), so the same division gives the
        ' margins too. Names(n) is the number pattern of statistic n (Names 2 to 4, the three
        ' percents, share one panel entry). A zero base leaves 0.

        Private Sub ComputeCells1()
            Matrix(CurrentRow + 1, ColumnCursor + 1 - 1) = ListSamples.FormatNumberValue(CDbl(Cells(Interval + 1, ColumnCursor + 1 - 1)), Names(1))
        End Sub

        Private Sub ComputeCells2(ByVal formatted As Boolean)
            SetCellPercent(2, CDbl(Cells(_rowCount + 1, _columnCount + 1 - 1)), formatted)
        End Sub

        Private Sub ComputeCells3(ByVal formatted As Boolean)
            SetCellPercent(3, CDbl(Cells(Interval + 1, _columnCount + 1 - 1)), formatted)
        End Sub

        Private Sub ComputeCells4(ByVal formatted As Boolean)
            SetCellPercent(4, CDbl(Cells(_rowCount + 1, ColumnCursor + 1 - 1)), formatted)
        End Sub

        Private Sub SetCellPercent(ByVal statistic As Integer, ByVal base As Double, ByVal formatted As Boolean)
            Dim percent As Double = 0
            If base > 0 Then percent = 100.0# * CDbl(Cells(Interval + 1, ColumnCursor + 1 - 1)) / base
            If formatted Then
                Matrix(CurrentRow + 1, ColumnCursor + 1 - 1) = ListSamples.FormatNumberValue(percent, Names(statistic))
            Else
                Matrix(CurrentRow + 1, ColumnCursor + 1 - 1) = percent
            End If
        End Sub

    End Class
End Namespace
