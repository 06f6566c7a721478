Namespace Reporting
Partial Class ScatterPlotExporter

    ''' <summary>
    ''' Writes the table read by LoadPlotData, one row per row taken into the analysis (row status
    ''' neither -1 nor 0), labelled by its row text: OutputMode 1 the counts as read, 2 each count
    ''' as a share of its row total, 3 as a share of its column total. The role marker column, when
    ''' ShowBoundary uses one, is not written.
    ''' </summary>
    Private Sub WriteDataGrid()
        If DataMatrix Is Nothing OrElse RowStatusFlags Is Nothing Then Exit Sub
        Dim columns As Integer = ExtendedColumnCount
        If ShowBoundary > 0 Then columns -= 1
        If columns < 1 Then Exit Sub
        Dim lastRow As Integer = System.Math.Min(UBound(RowStatusFlags), UBound(DataMatrix, 2))

        Dim rowTotals(lastRow) As Double
        Dim columnTotals(columns) As Double
        For row As Integer = 1 To lastRow
            If RowStatusFlags(row) = -1 OrElse RowStatusFlags(row) = 0 Then Continue For
            For column As Integer = 1 To columns
                rowTotals(row) += DataMatrix(column, row)
                columnTotals(column) += DataMatrix(column, row)
            Next column
        Next row

        Dim cells(columns + 1) As Object
        For row As Integer = 1 To lastRow
            If RowStatusFlags(row) = -1 OrElse RowStatusFlags(row) = 0 Then Continue For
            cells(0) = Nothing
            cells(1) = RawCellTexts(row)
            For column As Integer = 1 To columns
                Dim value As Double = DataMatrix(column, row)
                Select Case OutputMode
                    Case 2
                        value = If(rowTotals(row) > 0, value / rowTotals(row), 0)
                    Case 3
                        value = If(columnTotals(column) > 0, value / columnTotals(column), 0)
                End Select
                cells(column + 1) = AutoReportModule.FormatValue(value, ZENDEZO.Enums._Precision.Double, "")
            Next column
            AutoReportModule.WriteRow2(cells, ReportFormat, "", 0)
            If row Mod 100 = 0 Then ChartHelpers.PollForCancel()
        Next row
        AutoReportModule.ApplyKeepTogetherLayout(ReportFormat, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
    End Sub

End Class
End Namespace
