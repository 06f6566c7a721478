Namespace Reporting
Partial Class SummaryReport

    ''' <summary>
    ''' The second statistic: each cell as a percent of its column total (the label names the
    ''' column heading). Row totals become percents of the grand total; column totals and the
    ''' corner become 100. With formatted True the values are text in the percent format.
    ''' </summary>
    Private Sub ComputeSecondStatistic(ByVal mode As Integer, ByRef cells(,) As Object, ByRef total As Object, ByRef rowTotals() As Object, ByRef colTotals() As Object, ByVal formatted As Boolean)
        Call ComputeShares(mode, cells, total, rowTotals, colTotals, formatted, 2)
    End Sub

    ''' <summary>
    ''' The third statistic: each cell as a percent of its row total (the label names the row
    ''' heading). Column totals become percents of the grand total; row totals and the corner
    ''' become 100.
    ''' </summary>
    Private Sub ComputeThirdStatistic(ByVal mode As Integer, ByRef cells(,) As Object, ByRef total As Object, ByRef rowTotals() As Object, ByRef colTotals() As Object, ByVal formatted As Boolean)
        Call ComputeShares(mode, cells, total, rowTotals, colTotals, formatted, 1)
    End Sub

    ''' <summary>
    ''' The fourth statistic: each cell and each total as a percent of the grand total.
    ''' </summary>
    Private Sub ComputeFourthStatistic(ByVal mode As Integer, ByRef cells(,) As Object, ByRef total As Object, ByRef rowTotals() As Object, ByRef colTotals() As Object, ByVal formatted As Boolean)
        Call ComputeShares(mode, cells, total, rowTotals, colTotals, formatted, 0)
    End Sub

    ''' <summary>
    ''' Fills the grid with the counts ComputeMarginals gives for the mode, then gives every cell
    ''' as a percent of its row total (basis 1), its column total (basis 2) or the grand total
    ''' (basis 0). A zero base gives 0 rather than a division by zero.
    ''' </summary>
    Private Sub ComputeShares(ByVal mode As Integer, ByRef cells(,) As Object, ByRef total As Object, ByRef rowTotals() As Object, ByRef colTotals() As Object, ByVal formatted As Boolean, ByVal basis As Integer)
        Dim grand As Double
        Dim m, n As Integer
        Dim rowBase(), colBase() As Object

        Call ComputeMarginals(mode, cells, total, rowTotals, colTotals)
        grand = total
        rowBase = CType(rowTotals.Clone(), Object())
        colBase = CType(colTotals.Clone(), Object())
        For m = 1 To cells.GetUpperBound(0)
            For n = 1 To cells.GetUpperBound(1)
                Select Case basis
                    Case 1 : cells(m, n) = Share(cells(m, n), rowBase(m), formatted)
                    Case 2 : cells(m, n) = Share(cells(m, n), colBase(n), formatted)
                    Case Else : cells(m, n) = Share(cells(m, n), grand, formatted)
                End Select
            Next n
        Next m
        For m = 1 To rowTotals.GetUpperBound(0)
            rowTotals(m) = Share(If(basis = 1, grand, rowBase(m)), grand, formatted)
        Next m
        For n = 1 To colTotals.GetUpperBound(0)
            colTotals(n) = Share(If(basis = 2, grand, colBase(n)), grand, formatted)
        Next n
        total = Share(grand, grand, formatted)
    End Sub

    ''' <summary>100 times part over base (0 when the base is 0), as text when formatted.</summary>
    Private Function Share(ByVal part As Object, ByVal base As Object, ByVal formatted As Boolean) As Object
        Dim value As Double = 0
        If CDbl(base) > 0 Then value = 100.0# * CDbl(part) / CDbl(base)
        If formatted Then Return ListSamples.FormatNumberValue(value, _percentFormat)
        Return value
    End Function

End Class
End Namespace
