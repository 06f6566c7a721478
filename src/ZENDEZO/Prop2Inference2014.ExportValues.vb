' Fills a 2x2 contingency table, its row and column totals and its grand total from the counts
' held in _choiceFlags, in one of four views: raw counts, percent of the grand total, percent
' within each row, or percent within each column. Every method writes into the arrays and the
' total argument that the caller passes in, and takes no other input. With formatted True, each
' value goes through ListSamples.FormatNumberValue using CountFormat or PercentFormat, and
' percentage strings also get _selectedName appended. With formatted False, the numbers are stored
' as they are, so the caller can do further arithmetic on them.
Imports Reporting

Namespace ZENDEZO
Partial Public NotInheritable Class Prop2Inference2014


    ''' <summary>
    ''' Copies the counts with no arithmetic. Cells are addressed from 1, so cells needs an upper
    ''' bound of at least 2 in both dimensions, and rowTotals and columnTotals need an upper bound
    ''' of at least 2; index 0 is never written. The grand total reaches the caller only because
    ''' total is passed ByRef.
    ''' </summary>
    Private Sub ExportValues(ByRef cells As Object(,), ByRef total As Object, ByRef rowTotals As Object(), ByRef columnTotals As Object(), Optional formatted As Boolean = True)
        If formatted Then 'IF VALUE IS FORMATTED
            cells(1, 1) = ListSamples.FormatNumberValue(_choiceFlags.Count11, _choiceFlags.CountFormat)
            cells(1, 2) = ListSamples.FormatNumberValue(_choiceFlags.Count12, _choiceFlags.CountFormat)
            cells(2, 1) = ListSamples.FormatNumberValue(_choiceFlags.Count21, _choiceFlags.CountFormat)
            cells(2, 2) = ListSamples.FormatNumberValue(_choiceFlags.Count22, _choiceFlags.CountFormat)
            rowTotals(1) = ListSamples.FormatNumberValue(_choiceFlags.Row1Total, _choiceFlags.CountFormat)
            rowTotals(2) = ListSamples.FormatNumberValue(_choiceFlags.Row2Total, _choiceFlags.CountFormat)
            columnTotals(1) = ListSamples.FormatNumberValue(_choiceFlags.Column1Total, _choiceFlags.CountFormat)
            columnTotals(2) = ListSamples.FormatNumberValue(_choiceFlags.Column2Total, _choiceFlags.CountFormat)
            total = ListSamples.FormatNumberValue(_choiceFlags.TotalCount, _choiceFlags.CountFormat)
        Else
            ' Unformatted output keeps whatever numeric type _choiceFlags exposes, boxed into
            ' Object.
            cells(1, 1) = _choiceFlags.Count11
            cells(1, 2) = _choiceFlags.Count12
            cells(2, 1) = _choiceFlags.Count21
            cells(2, 2) = _choiceFlags.Count22
            rowTotals(1) = _choiceFlags.Row1Total
            rowTotals(2) = _choiceFlags.Row2Total
            columnTotals(1) = _choiceFlags.Column1Total
            columnTotals(2) = _choiceFlags.Column2Total
            total = _choiceFlags.TotalCount
        End If
    End Sub

    ''' <summary>
    ''' Expresses every cell and margin as a share of TotalCount, so the four cells, the two row
    ''' totals and the two column totals are each divided by the same denominator.
    ''' </summary>
    Private Sub ExportPercentages(ByRef cells As Object(,), ByRef total As Object, ByRef rowTotals As Object(), ByRef columnTotals As Object(), Optional formatted As Boolean = True)
        Dim pctCol1 As Double
        Dim pctCol2 As Double
        Dim pct11 As Double = 0
        Dim pct12 As Double = 0
        Dim pct21 As Double = 0
        Dim pct22 As Double = 0
        Dim pctTotal As Double
        Dim pctRow1 As Double = 0
        Dim pctRow2 As Double = 0
        pctCol1 = 0
        pctCol2 = 0
        pctTotal = 0
        ' A zero TotalCount would make every division undefined, so the guard leaves all nine
        ' outputs at 0, including the grand total.
        If _choiceFlags.TotalCount > 0 Then
            ' The 100.0 literal makes the expression floating point, so a fraction is not lost.
            ' For example, Count11=30 with TotalCount=100 gives 30.
            pct11 = 100.0 * _choiceFlags.Count11 / _choiceFlags.TotalCount
            pct12 = 100.0 * _choiceFlags.Count12 / _choiceFlags.TotalCount
            pct21 = 100.0 * _choiceFlags.Count21 / _choiceFlags.TotalCount
            pct22 = 100.0 * _choiceFlags.Count22 / _choiceFlags.TotalCount
            pctRow1 = 100.0 * _choiceFlags.Row1Total / _choiceFlags.TotalCount
            pctRow2 = 100.0 * _choiceFlags.Row2Total / _choiceFlags.TotalCount
            pctCol1 = 100.0 * _choiceFlags.Column1Total / _choiceFlags.TotalCount
            pctCol2 = 100.0 * _choiceFlags.Column2Total / _choiceFlags.TotalCount
            ' The grand total is set to exactly 100 rather than computed, so rounding cannot drift
            ' it away from 100.
            pctTotal = 100.0
        End If
        If formatted Then 'IF VALUE IS FORMATTED
            ' The same PercentFormat and suffix are used for all nine values, so every output of
            ' this view reads the same way.
            cells(1, 1) = ListSamples.FormatNumberValue(pct11, _choiceFlags.PercentFormat) & _selectedName
            cells(1, 2) = ListSamples.FormatNumberValue(pct12, _choiceFlags.PercentFormat) & _selectedName
            cells(2, 1) = ListSamples.FormatNumberValue(pct21, _choiceFlags.PercentFormat) & _selectedName
            cells(2, 2) = ListSamples.FormatNumberValue(pct22, _choiceFlags.PercentFormat) & _selectedName
            rowTotals(1) = ListSamples.FormatNumberValue(pctRow1, _choiceFlags.PercentFormat) & _selectedName
            rowTotals(2) = ListSamples.FormatNumberValue(pctRow2, _choiceFlags.PercentFormat) & _selectedName
            columnTotals(1) = ListSamples.FormatNumberValue(pctCol1, _choiceFlags.PercentFormat) & _selectedName
            columnTotals(2) = ListSamples.FormatNumberValue(pctCol2, _choiceFlags.PercentFormat) & _selectedName
            total = ListSamples.FormatNumberValue(pctTotal, _choiceFlags.PercentFormat) & _selectedName
        Else
            ' Raw Doubles are exported, with 0 wherever the guard above skipped the division.
            cells(1, 1) = pct11
            cells(1, 2) = pct12
            cells(2, 1) = pct21
            cells(2, 2) = pct22
            rowTotals(1) = pctRow1
            rowTotals(2) = pctRow2
            columnTotals(1) = pctCol1
            columnTotals(2) = pctCol2
            total = pctTotal
        End If
    End Sub


    ''' <summary>
    ''' Row percentages: each cell is divided by its own row total, so the two cells in a row add up
    ''' to 100.
    ''' </summary>
    Private Sub ExportGroupPercentagesB(ByRef cells As Object(,), ByRef total As Object, ByRef rowTotals As Object(), ByRef columnTotals As Object(), Optional formatted As Boolean = True)
        Dim pctCol1 As Double
        Dim pctCol2 As Double
        Dim pct11 As Double = 0
        Dim pct12 As Double = 0
        Dim pct21 As Double = 0
        Dim pct22 As Double = 0
        Dim pctTotal As Double
        Dim pctRow1 As Double = 0
        Dim pctRow2 As Double = 0
        pctCol1 = 0
        pctCol2 = 0
        pctTotal = 0
        ' Each row has its own guard, so an empty row leaves only that row's two cells at 0 and
        ' the other row is still filled.
        If _choiceFlags.Row1Total > 0.0# Then
            ' Example: Count11=30, Count12=10 and Row1Total=40 give pct11=75 and pct12=25.
            pct11 = 100.0# * _choiceFlags.Count11 / _choiceFlags.Row1Total
            pct12 = 100.0# * _choiceFlags.Count12 / _choiceFlags.Row1Total
        End If
        ' With Count21=20, Count22=40 and Row2Total=60, this gives about 33.33 and 66.67.
        If _choiceFlags.Row2Total > 0.0# Then
            pct21 = 100.0# * _choiceFlags.Count21 / _choiceFlags.Row2Total
            pct22 = 100.0# * _choiceFlags.Count22 / _choiceFlags.Row2Total
        End If
        ' The margins depend on the grand total, not on the row guards, so rowTotals can show 100
        ' even when one row's cells stayed at 0.
        If _choiceFlags.TotalCount > 0.0# Then
            ' Each row is 100 percent of itself in this view, so the row margins are fixed rather
            ' than divided.
            pctRow1 = 100.0#
            pctRow2 = 100.0#
            ' The column margins show how the grand total splits between the columns. For example,
            ' Column1Total=50 with TotalCount=100 gives 50.
            pctCol1 = 100.0# * _choiceFlags.Column1Total / _choiceFlags.TotalCount
            pctCol2 = 100.0# * _choiceFlags.Column2Total / _choiceFlags.TotalCount
            pctTotal = 100.0#
        End If
        If formatted Then 'IF VALUE IS FORMATTED
            cells(1, 1) = ListSamples.FormatNumberValue(pct11, _choiceFlags.PercentFormat) & _selectedName
            cells(1, 2) = ListSamples.FormatNumberValue(pct12, _choiceFlags.PercentFormat) & _selectedName
            cells(2, 1) = ListSamples.FormatNumberValue(pct21, _choiceFlags.PercentFormat) & _selectedName
            cells(2, 2) = ListSamples.FormatNumberValue(pct22, _choiceFlags.PercentFormat) & _selectedName
            rowTotals(1) = ListSamples.FormatNumberValue(pctRow1, _choiceFlags.PercentFormat) & _selectedName
            rowTotals(2) = ListSamples.FormatNumberValue(pctRow2, _choiceFlags.PercentFormat) & _selectedName
            columnTotals(1) = ListSamples.FormatNumberValue(pctCol1, _choiceFlags.PercentFormat) & _selectedName
            columnTotals(2) = ListSamples.FormatNumberValue(pctCol2, _choiceFlags.PercentFormat) & _selectedName
            total = ListSamples.FormatNumberValue(pctTotal, _choiceFlags.PercentFormat) & _selectedName
        Else
            cells(1, 1) = pct11
            cells(1, 2) = pct12
            cells(2, 1) = pct21
            cells(2, 2) = pct22
            rowTotals(1) = pctRow1
            rowTotals(2) = pctRow2
            columnTotals(1) = pctCol1
            columnTotals(2) = pctCol2
            total = pctTotal
        End If
    End Sub
    ''' <summary>
    ''' Column percentages, the transpose of ExportGroupPercentagesB: each cell is divided by its
    ''' column total, so the two cells in a column add up to 100.
    ''' </summary>
    Private Sub ExportGroupPercentagesC(ByRef cells As Object(,), ByRef total As Object, ByRef rowTotals As Object(), ByRef columnTotals As Object(), Optional formatted As Boolean = True)
        Dim pctCol1 As Double
        Dim pctCol2 As Double
        Dim pct11 As Double = 0
        Dim pct12 As Double = 0
        Dim pct21 As Double = 0
        Dim pct22 As Double = 0
        Dim pctTotal As Double
        Dim pctRow1 As Double = 0
        Dim pctRow2 As Double = 0


        pctCol1 = 0
        pctCol2 = 0
        pctTotal = 0
        ' Column 1 fills cells (1,1) and (2,1). With Count11=30, Count21=20 and Column1Total=50,
        ' they become 60 and 40.
        If _choiceFlags.Column1Total > 0.0# Then
            pct11 = 100.0# * _choiceFlags.Count11 / _choiceFlags.Column1Total
            pct21 = 100.0# * _choiceFlags.Count21 / _choiceFlags.Column1Total
        End If
        ' Column 2 fills cells (1,2) and (2,2). With Count12=10, Count22=40 and Column2Total=50,
        ' they become 20 and 80. A zero column total leaves both at 0.
        If _choiceFlags.Column2Total > 0.0# Then
            pct12 = 100.0# * _choiceFlags.Count12 / _choiceFlags.Column2Total
            pct22 = 100.0# * _choiceFlags.Count22 / _choiceFlags.Column2Total
        End If
        ' The margins are guarded separately, by TotalCount, in the same way as in the row view.
        If _choiceFlags.TotalCount > 0.0# Then
            ' Each column is 100 percent of itself here, so the column margins are fixed rather
            ' than divided.
            pctCol1 = 100.0#
            pctCol2 = 100.0#
            ' The row margins show how the grand total splits between the rows. For example,
            ' Row1Total=40 with TotalCount=100 gives 40.
            pctRow1 = 100.0# * _choiceFlags.Row1Total / _choiceFlags.TotalCount
            pctRow2 = 100.0# * _choiceFlags.Row2Total / _choiceFlags.TotalCount
            pctTotal = 100.0#
        End If
        ' The output layout matches the other views, so callers can switch views without changing
        ' how they read cells, rowTotals, columnTotals and total.
        If formatted Then 'IF VALUE IS FORMATTED
            cells(1, 1) = ListSamples.FormatNumberValue(pct11, _choiceFlags.PercentFormat) & _selectedName
            cells(1, 2) = ListSamples.FormatNumberValue(pct12, _choiceFlags.PercentFormat) & _selectedName
            cells(2, 1) = ListSamples.FormatNumberValue(pct21, _choiceFlags.PercentFormat) & _selectedName
            cells(2, 2) = ListSamples.FormatNumberValue(pct22, _choiceFlags.PercentFormat) & _selectedName
            rowTotals(1) = ListSamples.FormatNumberValue(pctRow1, _choiceFlags.PercentFormat) & _selectedName
            rowTotals(2) = ListSamples.FormatNumberValue(pctRow2, _choiceFlags.PercentFormat) & _selectedName
            columnTotals(1) = ListSamples.FormatNumberValue(pctCol1, _choiceFlags.PercentFormat) & _selectedName
            columnTotals(2) = ListSamples.FormatNumberValue(pctCol2, _choiceFlags.PercentFormat) & _selectedName
            total = ListSamples.FormatNumberValue(pctTotal, _choiceFlags.PercentFormat) & _selectedName
        Else
            ' Unformatted values stay as Doubles, so a caller can check that each column adds up
            ' to 100.
            cells(1, 1) = pct11
            cells(1, 2) = pct12
            cells(2, 1) = pct21
            cells(2, 2) = pct22
            rowTotals(1) = pctRow1
            rowTotals(2) = pctRow2
            columnTotals(1) = pctCol1
            columnTotals(2) = pctCol2
            total = pctTotal
        End If
    End Sub
End Class
End Namespace
