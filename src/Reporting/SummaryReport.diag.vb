Namespace Reporting
Partial Class SummaryReport

    ''' <summary>
    ''' The second statistic: each cell as a percent of its column total (the label names the
    ''' column heading). Row totals become percents of the grand total; column totals and the
    ''' corner become 100. With asPercent False the values stay proportions.
    ''' </summary>
    Private Sub ComputeSecondStatistic(ByVal mode As Integer, ByRef cells(,) As Object, ByRef total As Object, ByRef rowTotals() As Object, ByRef colTotals() As Object, ByVal asPercent As Boolean)
        Call ComputeShares(mode, cells, total, rowTotals, colTotals, asPercent, 2)
    End Sub

    ''' <summary>
    ''' The third statistic: each cell as a percent of its row total (the label names the row
    ''' heading). Column totals become percents of the grand total; row totals and the corner
    ''' become 100.
    ''' </summary>
    Private Sub ComputeThirdStatistic(ByVal mode As Integer, ByRef cells(,) As Object, ByRef total As Object, ByRef rowTotals() As Object, ByRef colTotals() As Object, ByVal asPercent As Boolean)
        Call ComputeShares(mode, cells, total, rowTotals, colTotals, asPercent, 1)
    End Sub

    ''' <summary>
    ''' The fourth statistic: each cell and each total as a percent of the grand total.
    ''' </summary>
    Private Sub ComputeFourthStatistic(ByVal mode As Integer, ByRef cells(,) As Object, ByRef total As Object, ByRef rowTotals() As Object, ByRef colTotals() As Object, ByVal asPercent As Boolean)
        Call ComputeShares(mode, cells, total, rowTotals, colTotals, asPercent, 0)
    End Sub

    ''' <summary>
    ''' Fills the grid with the counts ComputeMarginals gives for the mode, then divides every
    ''' cell by its row total (basis 1), its column total (basis 2) or the grand total (basis 0).
    ''' </summary>
    Private Sub ComputeShares(ByVal mode As Integer, ByRef cells(,) As Object, ByRef total As Object, ByRef rowTotals() As Object, ByRef colTotals() As Object, ByVal asPercent As Boolean, ByVal basis As Integer)
        Dim scale As Double = If(asPercent, 100.0#, 1.0#)
        Dim grand As Double
        Dim m, n As Integer

        Call ComputeMarginals(mode, cells, total, rowTotals, colTotals)
        grand = total
        For m = 1 To cells.GetUpperBound(0)
            For n = 1 To cells.GetUpperBound(1)
                Select Case basis
                    Case 1 : cells(m, n) = scale * cells(m, n) / rowTotals(m)
                    Case 2 : cells(m, n) = scale * cells(m, n) / colTotals(n)
                    Case Else : cells(m, n) = scale * cells(m, n) / grand
                End Select
            Next n
        Next m
        For m = 1 To rowTotals.GetUpperBound(0)
            rowTotals(m) = If(basis = 1, scale, scale * rowTotals(m) / grand)
        Next m
        For n = 1 To colTotals.GetUpperBound(0)
            colTotals(n) = If(basis = 2, scale, scale * colTotals(n) / grand)
        Next n
        total = scale
    End Sub

End Class
End Namespace
