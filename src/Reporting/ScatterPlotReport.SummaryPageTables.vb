' Builds a summary page and three matrix tables of a scatter plot report into the shared
' ReportBuffer. The summary page writes a title and headings, then one statistics row for each
' index from 1 to FirstIndex. Each table builder follows the same order: register its table number
' through WriteSectionList, set the sheet's extra rows, reset and configure the shared
' MatrixPrinter, fill the class-level RowHeaders, CornerLabels and MatrixData arrays, pass them to
' FillMatrixTable, then clear MatrixData. Because those arrays and the printer are shared fields,
' each builder re-dimensions them before filling them, and all arrays are filled from index 1.
Namespace Reporting
    Partial Friend NotInheritable Class ScatterPlotReport

        ''' <summary>
        ''' Each summary row holds the label, TotalCount, the column mean, a spread value taken from
        ''' the diagonal of CrossProducts, then the minimum and maximum.
        ''' </summary>
        Private Sub BuildSummaryPage()

            AutoReportModule.SetReportTitleOnly(TextTable(6), 0, ReportBuffer)
            AutoReportModule.ApplyRulerJustifications(Rulers(8), ReportBuffer)

            AutoReportModule.Invoke("", 0, "", 0, "", 0, TextTable(23), 0, ReportBuffer)
            AutoReportModule.Invoke(TextTable(7), 0, TextTable(9), 0, TextTable(18), 0, TextTable(20), 0, TextTable(168), 0, TextTable(169), 0, ReportBuffer)

            For RowCursor = 1 To FirstIndex
                ' The diagonal position (RowCursor, RowCursor) is mapped into Level and
                ' ParamCount, which then index CrossProducts.
                MatrixPrintHelpers.MapTriangularIndex(RowCursor, RowCursor, Level, ParamCount)
                ' This near-lowest Double is printed whenever the spread cannot be computed: a
                ' cross product that is zero or negative, or TotalCount of 1 or less, which would
                ' make the divisor zero or negative.
                ScaledWeight = -1.7E+308
                If CrossProducts(Level, ParamCount) > 0.0R And TotalCount > 1 Then
                    ' For example, a cross product of 18 with TotalCount 10 gives Sqrt(18 / 9),
                    ' about 1.414.
                    ScaledWeight = Math.Sqrt(CrossProducts(Level, ParamCount) / (TotalCount - 1))
                End If
                AutoReportModule.AppendValues(RowLabels(RowCursor), 0, TotalCount, PrintMode, ColumnMeans(RowCursor), PrintMode, ScaledWeight, PrintMode, MinValues(RowCursor), PrintMode, MaxValues(RowCursor), PrintMode, ReportBuffer, "", 0)
            Next

            ' Layout is applied once, after every summary row has been appended.
            AutoReportModule.ApplyKeepTogetherLayout(ReportBuffer, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End Sub

        ''' <summary>
        ''' Prints a SampleSize by SampleSize table where cell (i, j) is Series(i).Observations(j),
        ''' with numbered rows and variable-name column headings.
        ''' </summary>
        Private Sub BuildSectionOneTable()
            Dim TblNum1 As Integer = 115
            Dim TblNum2 As Integer = 115
            AutoReportModule.WriteSectionList(TblNum1, TblNum2, TableNumber, SectionList)

            ' The sheet needs room for the data rows plus four more, so SampleSize 10 reserves 14
            ' rows.
            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + SampleSize

            MatrixPrintHelpers.ResetPrintOptions(MatrixPrinter)

            ' Set Header
            MatrixPrinter.Page = ReportBuffer.Ptt
            MatrixPrinter.SectionTitle = TextTable(115)
            MatrixPrinter.Dbl = PrintMode

            ' Only six column formats are set, which matches MaxColumns = 6 further down.
            For RowCursor = 1 To 6
                MatrixPrinter.ColFormat(RowCursor) = FormatStrings(1)
            Next

            MatrixPrinter.NumHeaders = 1
            MatrixPrinter.BoldHeaders = -1
            MatrixPrinter.UnderlineHeaders = -1

            MatrixPrinter.MatFormat = 1

            MatrixPrinter.NumRows = SampleSize
            MatrixPrinter.NumColumns = SampleSize

            MatrixPrinter.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount

            ' The cancel check runs partway through setup, before any table data is built.
            ChartHelpers.PollForCancel()

            MatrixPrinter.MaxColumns = 6

            MatrixPrinter.LabelRuler = Rulers(3)
            MatrixPrinter.DataRuler = Rulers(3)

            MatrixPrinter.CornerText1 = TextTable(61)

            '***** Set the row variable names.
            ReDim RowHeaders(SampleSize)
            For RowCursor = 1 To SampleSize
                RowHeaders(RowCursor) = CStr(RowCursor)
            Next

            '***** Set the column variable names.
            ReDim CornerLabels(SampleSize)
            For RowCursor = 1 To SampleSize
                ' Column headings follow the SortedIndex order into FactorsB, while the data in
                ' column j is taken straight from position j of each series.
                CornerLabels(RowCursor) = FactorsB(SortedIndex(RowCursor)).VarName
            Next

            '***** Dimension and fill the matrix.
            ReDim MatrixData(SampleSize, SampleSize)
            For RowIndex = 1 To SampleSize
                For RowCursor = 1 To SampleSize
                    MatrixData(RowIndex, RowCursor) = Series(RowIndex).Observations(RowCursor)
                Next
            Next

            '***** Write out the table and clear the values.
            AutoReportModule.FillMatrixTable(0, MatrixPrinter, MatrixData, RowHeaders, CornerLabels, RowLabels, ReportBuffer, MatrixPrintHelpers.Defaults.Center)

            ' Array.Clear zeroes the cells but keeps the SampleSize by SampleSize shape until the
            ' next ReDim.
            Array.Clear(MatrixData, 0, MatrixData.Length)

        End Sub

        ''' <summary>
        ''' Same layout as the section one table, but each cell (i, j) is Series(i).Medians(j) and
        ''' every column uses FormatStrings(5).
        ''' </summary>
        Private Sub BuildSectionTwoTable()
            Dim TblNum1 As Integer = 63
            Dim TblNum2 As Integer = 63
            AutoReportModule.WriteSectionList(TblNum1, TblNum2, TableNumber, SectionList)

            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + SampleSize

            MatrixPrintHelpers.ResetPrintOptions(MatrixPrinter)

            ' Set Header
            MatrixPrinter.Page = ReportBuffer.Ptt
            MatrixPrinter.SectionTitle = TextTable(63)
            MatrixPrinter.Dbl = PrintMode

            For RowCursor = 1 To 6
                MatrixPrinter.ColFormat(RowCursor) = FormatStrings(5)
            Next

            MatrixPrinter.NumHeaders = 1
            MatrixPrinter.BoldHeaders = -1
            MatrixPrinter.UnderlineHeaders = -1

            MatrixPrinter.MatFormat = 1

            MatrixPrinter.NumRows = SampleSize
            MatrixPrinter.NumColumns = SampleSize

            MatrixPrinter.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount

            ChartHelpers.PollForCancel()

            MatrixPrinter.MaxColumns = 6

            MatrixPrinter.LabelRuler = Rulers(3)
            MatrixPrinter.DataRuler = Rulers(3)

            MatrixPrinter.CornerText1 = TextTable(61)

            '***** Set the row variable names.
            ReDim RowHeaders(SampleSize)
            For RowCursor = 1 To SampleSize
                RowHeaders(RowCursor) = CStr(RowCursor)
            Next

            '***** Set the column variable names.
            ReDim CornerLabels(SampleSize)
            For RowCursor = 1 To SampleSize
                CornerLabels(RowCursor) = FactorsB(SortedIndex(RowCursor)).VarName
            Next

            '***** Dimension and fill the matrix.
            ReDim MatrixData(SampleSize, SampleSize)
            For RowIndex = 1 To SampleSize
                For RowCursor = 1 To SampleSize
                    ' Rows come from Series(RowIndex) and columns from its Medians, with the same
                    ' index order as the section one table.
                    MatrixData(RowIndex, RowCursor) = Series(RowIndex).Medians(RowCursor)
                Next
            Next

            '***** Write out the table and clear the values.
            AutoReportModule.FillMatrixTable(0, MatrixPrinter, MatrixData, RowHeaders, CornerLabels, RowLabels, ReportBuffer, MatrixPrintHelpers.Defaults.Center)

            Array.Clear(MatrixData, 0, MatrixData.Length)

        End Sub

        ''' <summary>
        ''' Prints one row per series with five derived columns: lowest, highest, sum of squared
        ''' observations, mean of medians and largest median.
        ''' </summary>
        Private Sub PrintMatrixTable()
            Dim TblNum1 As Integer = 29
            Dim TblNum2 As Integer = 29
            AutoReportModule.WriteSectionList(TblNum1, TblNum2, TableNumber, SectionList)

            GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + SampleSize

            MatrixPrintHelpers.ResetPrintOptions(MatrixPrinter)

            ' Set Header
            MatrixPrinter.Page = ReportBuffer.Ptt
            MatrixPrinter.SectionTitle = TextTable(29)
            MatrixPrinter.Dbl = PrintMode

            ' Each of the five columns gets its own format, unlike the section tables, which share
            ' a single format.
            MatrixPrinter.ColFormat(1) = FormatStrings(3)
            MatrixPrinter.ColFormat(2) = FormatStrings(4)
            MatrixPrinter.ColFormat(3) = FormatStrings(1)
            MatrixPrinter.ColFormat(4) = FormatStrings(5)
            MatrixPrinter.ColFormat(5) = FormatStrings(5)

            MatrixPrinter.NumHeaders = 1
            MatrixPrinter.BoldHeaders = -1
            MatrixPrinter.UnderlineHeaders = -1

            MatrixPrinter.MatFormat = 1

            MatrixPrinter.NumRows = SampleSize
            ' The table has exactly five data columns, so CornerLabels and MatrixData are sized by
            ' ColumnLimit rather than SampleSize.
            MatrixPrinter.NumColumns = 5

            MatrixPrinter.MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount

            ChartHelpers.PollForCancel()

            MatrixPrinter.MaxColumns = 6

            MatrixPrinter.LabelRuler = Rulers(3)
            MatrixPrinter.DataRuler = Rulers(3)

            MatrixPrinter.CornerText1 = TextTable(61)

            '***** Set the row variable names.
            ReDim RowHeaders(SampleSize)
            For RowCursor = 1 To SampleSize
                RowHeaders(RowCursor) = CStr(RowCursor)
            Next

            '***** Set the column variable names.
            ColumnLimit = 5
            ReDim CornerLabels(ColumnLimit)
            CornerLabels(1) = StringTable.ReadString(861716)
            CornerLabels(2) = StringTable.ReadString(571003)
            CornerLabels(3) = StringTable.ReadString(1289768)
            CornerLabels(4) = StringTable.ReadString(1289775)
            CornerLabels(5) = StringTable.ReadString(1289790)

            '***** Dimension and fill the matrix.
            ReDim MatrixData(SampleSize, ColumnLimit)

            For RowIndex = 1 To SampleSize
                With Series(RowIndex)
                    MatrixData(RowIndex, 1) = .Lowest
                    MatrixData(RowIndex, 2) = .Highest

                    SumOfSquares = 0.0R
                    ' Seeding the maximum with the first median keeps the result right when every
                    ' median is negative; a zero start would report 0 instead.
                    ValueMax = .Medians(1)
                    ValueSum = 0.0R

                    For RowCursor = 1 To SampleSize
                        CellValue = .Medians(RowCursor)
                        ValueSum += CellValue
                        If ValueMax < CellValue Then
                            ValueMax = CellValue
                        End If
                        ' The squares come from Observations, while the sum and the maximum come
                        ' from Medians, so the two loops share one pass over the same index.
                        SumOfSquares += .Observations(RowCursor) ^ 2
                    Next

                    MatrixData(RowIndex, 3) = SumOfSquares
                    ' For medians 2, 4 and 9 with SampleSize 3, the sum is 15, the mean is 5 and
                    ' the maximum is 9; observations 1, 2 and 3 give a sum of squares of 14.
                    MatrixData(RowIndex, 4) = ValueSum / SampleSize
                    MatrixData(RowIndex, 5) = ValueMax
                End With
            Next

            '***** Write out the table and clear the values.
            AutoReportModule.FillMatrixTable(0, MatrixPrinter, MatrixData, RowHeaders, CornerLabels, RowLabels, ReportBuffer, MatrixPrintHelpers.Defaults.Center)

            ' MatrixData keeps its SampleSize by five shape after clearing, so the next builder
            ' must ReDim it before filling.
            Array.Clear(MatrixData, 0, MatrixData.Length)

        End Sub

    End Class
End Namespace
