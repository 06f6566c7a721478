' Four report sections are built here, and each one follows the same pattern. It writes a
' section-list entry and sizes the sheet's extra rows. It then resets and configures the shared
' MatrixPrinter inside a With block and fills row labels, column headers and a numeric table held
' in class fields. Finally it passes them to AutoReportModule.FillMatrixTable. Table rows and
' label arrays start at index 1, so row r of a record table reads Records(r - 1).
Namespace Reporting
Partial Friend NotInheritable Class ScatterReport

    ''' <summary>
    ''' Prints one row per record (Records(0) to Records(PointCount)) with one column per selected
    ''' sample, each cell holding that record's median for the sample.
    ''' </summary>
    Private Sub BuildWideTable()

        AutoReportModule.WriteSectionList(63, 63, PanelCode, SectionList)
        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + PointCount
        ' Options are reset before the With block assigns them, so the assignments below are the
        ' settings the fill step sees.
        MatrixPrintHelpers.ResetPrintOptions(MatrixPrinter)
        With MatrixPrinter
            .Page = PrintState.Ptt
            .SectionTitle = Messages(63)
            .Dbl = NoValue
            ' Six column formats are set to match MaxColumns = 6 below.
            For LoopIndex = 1 To 6
                .ColFormat(LoopIndex) = FormatCodes(5)
            Next LoopIndex
            .NumHeaders = 1
            .BoldHeaders = True
            .UnderlineHeaders = True
            .MatFormat = 1
            .NumRows = PointCount + 1
            .NumColumns = SampleTotal
            .MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
            ChartHelpers.PollForCancel()
            .MaxColumns = 6
            .LabelRuler = Rulers(2)
            .DataRuler = Rulers(2)
            .CornerText1 = StringTable.ReadString(1326335)
            ' The array has PointCount + 2 slots and slot 0 is left unused, so label LoopIndex
            ' describes Records(LoopIndex - 1).
            RowLabels = New String(PointCount + 1) {}
            For LoopIndex = 1 To PointCount + 1
                PreviousIndex = LoopIndex - 1
                ' Dispersion2 values of at least 1E-8, or exactly zero, go through FormatCodes(2).
                ' Tiny positive and all negative values are assigned as a Double and take the
                ' default string conversion. For example, 0.5 is formatted, while 1E-09 is written
                ' as "1E-09".
                If Records(PreviousIndex).Dispersion2 >= 0.00000001 Or Records(PreviousIndex).Dispersion2 = 0 Then
                    RowLabels(LoopIndex) = ListSamples.FormatNumberValue(Records(PreviousIndex).Dispersion2, FormatCodes(2))
                Else
                    RowLabels(LoopIndex) = Records(PreviousIndex).Dispersion2
                End If
            Next LoopIndex
            ColumnHeaders = New String(SampleTotal) {}
            For LoopIndex = 1 To SampleTotal
                ' Column j is named after factor SelectedIndices(j), not factor j.
                ColumnHeaders(LoopIndex) = FactorsB(SelectedIndices(LoopIndex)).VarName
            Next LoopIndex
            ' Cell (r, j) receives Records(r - 1).Medians(j).
            ReportTable = New Double(PointCount + 1, SampleTotal) {}
            For RowCursor = 1 To PointCount + 1
                For LoopIndex = 1 To SampleTotal
                    ReportTable(RowCursor, LoopIndex) = Records(RowCursor - 1).Medians(LoopIndex)
                Next LoopIndex
            Next RowCursor
        End With

        AutoReportModule.FillMatrixTable(0, MatrixPrinter, ReportTable, RowLabels, ColumnHeaders, VariableNames, PrintState, MatrixPrintHelpers.Defaults.Center)
        ' Clearing zeros the values but keeps the array and its bounds.
        Array.Clear(ReportTable, 0, ReportTable.Length)
    End Sub

    ''' <summary>
    ''' Prints five statistics per record: lowest, highest, sum of squared observations, mean of
    ''' medians and maximum median.
    ''' </summary>
    Private Sub PrintRecordTable()

        AutoReportModule.WriteSectionList(29, 29, PanelCode, SectionList)
        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + PointCount
        MatrixPrintHelpers.ResetPrintOptions(MatrixPrinter)
        With MatrixPrinter
            .Page = PrintState.Ptt
            .SectionTitle = Messages(29)
            .Dbl = NoValue
            ' Each statistic gets its own column format, unlike the uniform formats of the wide
            ' table.
            .ColFormat(1) = FormatCodes(3)
            .ColFormat(2) = FormatCodes(4)
            .ColFormat(3) = FormatCodes(1)
            .ColFormat(4) = FormatCodes(5)
            .ColFormat(5) = FormatCodes(5)
            .NumHeaders = 1
            .BoldHeaders = True
            .UnderlineHeaders = True
            .MatFormat = 1
            .NumRows = PointCount + 1
            .NumColumns = 5
            .MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
            ChartHelpers.PollForCancel()
            .MaxColumns = 6
            .LabelRuler = Rulers(2)
            .DataRuler = Rulers(2)
            .CornerText1 = StringTable.ReadString(1326335)
            RowLabels = New String(PointCount + 1) {}
            For LoopIndex = 1 To PointCount + 1
                PreviousIndex = LoopIndex - 1
                If Records(PreviousIndex).Dispersion2 >= 0.00000001 Or Records(PreviousIndex).Dispersion2 = 0 Then
                    RowLabels(LoopIndex) = ListSamples.FormatNumberValue(Records(PreviousIndex).Dispersion2, FormatCodes(2))
                Else
                    RowLabels(LoopIndex) = Records(PreviousIndex).Dispersion2
                End If
            Next LoopIndex

            ' GroupCount fixes the five statistic columns and sizes both the headers and the
            ' table.
            GroupCount = 5
            ColumnHeaders = New String(GroupCount) {}
            ColumnHeaders(1) = StringTable.ReadString(861716)
            ColumnHeaders(2) = StringTable.ReadString(868656)
            ColumnHeaders(3) = StringTable.ReadString(1289768)
            ColumnHeaders(4) = StringTable.ReadString(1289775)
            ColumnHeaders(5) = StringTable.ReadString(1289790)
            ReportTable = New Double(PointCount + 1, GroupCount) {}
            For RowCursor = 1 To PointCount + 1
                PrevIndex = RowCursor - 1
                ReportTable(RowCursor, 1) = Records(PrevIndex).Lowest
                ReportTable(RowCursor, 2) = Records(PrevIndex).Highest
                SquareSum = 0
                ' Seeding the maximum with the first median, not zero, keeps it correct when every
                ' median is negative. This relies on SampleTotal being at least 1.
                ValueMax = Records(PrevIndex).Medians(1)
                ValueSum = 0
                For LoopIndex = 1 To SampleTotal
                    CurrentValue = Records(PrevIndex).Medians(LoopIndex)
                    ValueSum = ValueSum + CurrentValue
                    If ValueMax < CurrentValue Then ValueMax = CurrentValue
                    ' The squares come from Observations, while the sum and maximum use Medians.
                    ' For example, observations 2 and 3 give 13.
                    SquareSum = SquareSum + Records(PrevIndex).Observations(LoopIndex) ^ 2
                Next LoopIndex
                ReportTable(RowCursor, 3) = SquareSum
                ' With medians 1, 2 and 6, column 4 gets 3 and column 5 gets 6.
                ReportTable(RowCursor, 4) = ValueSum / SampleTotal
                ReportTable(RowCursor, 5) = ValueMax
            Next RowCursor
        End With

        AutoReportModule.FillMatrixTable(0, MatrixPrinter, ReportTable, RowLabels, ColumnHeaders, VariableNames, PrintState, MatrixPrintHelpers.Defaults.Center)
        Array.Clear(ReportTable, 0, ReportTable.Length)
    End Sub

    ''' <summary>
    ''' Prints DesignMatrix as a square CurrentColumn by CurrentColumn table, using VariableNames as
    ''' both row labels and column headers.
    ''' </summary>
    Private Sub BuildCodedTable()

        ' The section-list entry uses 156 while the title comes from Messages(12).
        AutoReportModule.WriteSectionList(156, 12, PanelCode, SectionList)
        GlobalSettings.CurrentSheetFormat.ExtraRows = 4 + CurrentColumn
        MatrixPrintHelpers.ResetPrintOptions(MatrixPrinter)
        With MatrixPrinter
            .Page = PrintState.Ptt
            .SectionTitle = Messages(12)
            .Dbl = NoValue
            For LoopIndex = 1 To 6
                .ColFormat(LoopIndex) = StringTable.ReadString(917563)
            Next LoopIndex
            .NumHeaders = 1
            .BoldHeaders = True
            .UnderlineHeaders = True
            ' Only this table bolds row labels, since they are variable names rather than numbers.
            .BoldRowLabels = True
            .MatFormat = 1
            .NumRows = CurrentColumn
            .NumColumns = CurrentColumn
            .MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
            .MaxColumns = 6
            .LabelRuler = Rulers(2)
            .DataRuler = Rulers(2)
        End With

        ' DesignMatrix is passed directly and is not cleared afterwards.
        AutoReportModule.FillMatrixTable(0, MatrixPrinter, DesignMatrix, VariableNames, VariableNames, VariableNames, PrintState, MatrixPrintHelpers.Defaults.Center)

    End Sub
    ''' <summary>
    ''' Prints ProjectionMatrix transposed, preceded by a fixed first column holding each point's
    ''' weight.
    ''' </summary>
    Private Sub BuildFixedColumnTable()

        With GlobalSettings.CurrentSheetFormat
            .ExtraRows = 4 + CurrentColumn
        End With

        MatrixPrintHelpers.ResetPrintOptions(MatrixPrinter)
        With MatrixPrinter
            ' PointTotal equals SampleTotal, so the table has one row and one data column per
            ' sample.
            PointTotal = SampleTotal
            .SectionTitle = Messages(79)
            AutoReportModule.WriteSectionList(158, 79, PanelCode, SectionList)
            .Page = PrintState.Ptt
            .Dbl = NoValue
            .FixedColumn = 1
            .FixedColumnLabel1 = Messages(77)
            .FixedColumnFormat = StringTable.ReadString(917582)
            .NumRows = PointTotal
            .NumColumns = PointTotal
            .MaxRows = GlobalSettings.CurrentSheetFormat.MaxRowCount
            .MaxColumns = 5
            .ColFormat(1) = FormatCodes(6)
            .ColFormat(2) = FormatCodes(6)
            .ColFormat(3) = FormatCodes(6)
            .ColFormat(4) = FormatCodes(6)
            .ColFormat(5) = FormatCodes(6)
            .NumHeaders = 1
            .BoldHeaders = True
            .UnderlineHeaders = True
            .MatFormat = 1
            .LabelRuler = Rulers(3)
            .DataRuler = Rulers(3)
            .CornerText1 = Messages(74)
            RowKeys = New String(PointTotal) {}
            ColumnFooters = New String(PointTotal) {}
            ' The extra column makes room for the fixed column. Column 1 holds the weights and
            ' data fills columns 2 to PointTotal + 1.
            FrequencyTable = New Double(PointTotal, PointTotal + 1) {}
            For PointEnd = 1 To PointTotal
                If PointEnd = SampleTotal + 1 Then
                    ColumnFooters(PointEnd) = Messages(32)
                Else
                    ColumnFooters(PointEnd) = VariableNames(PointEnd)
                End If
                ' Row keys are the row numbers as text.
                RowKeys(PointEnd) = CStr(Format$(PointEnd))
                FrequencyTable(PointEnd, 1) = Weights(PointEnd)
                For PointStart = 1 To PointTotal
                    ' The offset is FixedColumn, set to 1 above. Cell (s, e + 1) gets
                    ' ProjectionMatrix(e, s), so rows come out transposed. A row whose weight is
                    ' not positive keeps zeros in its data columns, because the array was just
                    ' allocated. For example, Weights(2) = 0 leaves row 2 showing only its weight.
                    If Weights(PointStart) > 0 Then FrequencyTable(PointStart, PointEnd + MatrixPrinter.FixedColumn) = ProjectionMatrix(PointEnd, PointStart)
                Next
            Next PointEnd
        End With

        ' ColumnFooters is passed as both the column headers and the variable-name argument.
        AutoReportModule.FillMatrixTable(0, MatrixPrinter, FrequencyTable, RowKeys, ColumnFooters, ColumnFooters, PrintState, MatrixPrintHelpers.Defaults.Center)

        ' Only the two label arrays are cleared here. FrequencyTable keeps its values.
        Array.Clear(ColumnFooters, 0, ColumnFooters.Length)
        Array.Clear(RowKeys, 0, RowKeys.Length)
    End Sub
End Class
End Namespace
