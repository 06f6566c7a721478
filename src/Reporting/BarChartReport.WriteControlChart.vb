' Writes the control-chart section of the report for the entry at CapIndex. It first picks a title
' and a pair of limits from _parameters, clamps the lower limit, adds a note line and polls for
' cancellation. It then emits two report blocks, a summary block and a table of rows from
' _meanTable, _matrixA and _leftGrid. Each block is closed by ApplyKeepTogetherLayout with the
' same arguments. The title, limits and StatusLabel are class fields set here, not locals.
Namespace Reporting

    Partial Friend NotInheritable Class BarChartReport

        Private Sub WriteControlChart()
            ' A RangeChart of exactly 0 takes the rbar limits and title, and any other value takes
            ' the sbar pair, both read at CapIndex.
            If _parameters.RangeChart = 0 Then
                _chartTitle = StringTable.ReadString(327366)
                _lowerLimit2 = _parameters.rbarLow(CapIndex)
                _matrixOffset = _parameters.rbarUp(CapIndex)
            Else
                _chartTitle = StringTable.ReadString(306723)
                _lowerLimit2 = _parameters.sbarLow(CapIndex)
                _matrixOffset = _parameters.sbarUp(CapIndex)
            End If
            ' Only the lower limit is clamped, so -0.3 becomes 0 while the upper value is kept as
            ' read.
            If _lowerLimit2 < 0 Then
                _lowerLimit2 = 0
            End If

            StyleMapper.AppendLine(_panel.RichTextBox_Notes, _categoryNames(20))
            ChartHelpers.PollForCancel()

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(947020) & _measureName, 0, _headerType)
            AutoReportModule.AppendFormattedNumber(StringTable.ReadString(947067) & _backupPath, 0, _excludedIndexes(CapIndex), ValuePrecision, _headerType, 3)
            AutoReportModule.Invoke(StringTable.ReadString(947088), 0, StringTable.ReadString(837840), 0, _headerType)
            AutoReportModule.AppendValues(StringTable.ReadString(947119), 0, _centerValues(CapIndex, 1), ValuePrecision, _headerType, "", 0)
            ' The second centre row appears only when FixedMeanInt is exactly 1, and it shows
            ' column 0 where the row above shows column 1.
            If _parameters.FixedMeanInt = 1 Then
                AutoReportModule.AppendValues(StringTable.ReadString(947166), 0, _centerValues(CapIndex, 0), ValuePrecision, _headerType, "", 0)
            End If
            ' This closes the summary block before the table block starts.
            AutoReportModule.ApplyKeepTogetherLayout(_headerType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

            AutoReportModule.SetReportTitleOnly(StringTable.ReadString(947223) & _measureName, 0, _headerType)
            AutoReportModule.Invoke("", 0, StringTable.ReadString(869781), 0, StringTable.ReadString(869781), 0, _headerType)
            AutoReportModule.Invoke(StringTable.ReadString(947088), 0, StringTable.ReadString(294819), 0, StringTable.ReadString(868656), 0, _headerType)

            ' StatusLabel is reset for each row, and the suffix goes only on the row whose column
            ' equals _columnIndex2. For example, 3 marks the column-3 row, but with _chartVariant
            ' = 2 that row is skipped, so no row gets the suffix.
            If _columnIndex2 = 2 Then
                StatusLabel = StringTable.ReadString(195739)
            Else
                StatusLabel = ""
            End If
            ' This row takes its first value from _matrixA, while the other rows take theirs from
            ' _meanTable.
            AutoReportModule.AppendValues(StringTable.ReadString(947272) & StatusLabel, 0, _matrixA(CapIndex, 2), ValuePrecision, _leftGrid(CapIndex, 2), ValuePrecision, _headerType, "", 0)

            If _chartVariant <> 2 Then
                If _columnIndex2 = 3 Then
                    StatusLabel = StringTable.ReadString(195739)
                Else
                    StatusLabel = ""
                End If
                AutoReportModule.AppendValues(StringTable.ReadString(947301) & StatusLabel, 0, _meanTable(CapIndex, 3), ValuePrecision, _leftGrid(CapIndex, 3), ValuePrecision, _headerType, "", 0)
            End If

            If _columnIndex2 = 1 Then
                StatusLabel = StringTable.ReadString(195739)
            Else
                StatusLabel = ""
            End If
            ' The column-1 row keeps the same values, and _chartVariant only picks its label text.
            If _chartVariant = 2 Then
                AutoReportModule.AppendValues(StringTable.ReadString(864055) & StatusLabel, 0, _meanTable(CapIndex, 1), ValuePrecision, _leftGrid(CapIndex, 1), ValuePrecision, _headerType, "", 0)
            Else
                AutoReportModule.AppendValues(StringTable.ReadString(947356) & StatusLabel, 0, _meanTable(CapIndex, 1), ValuePrecision, _leftGrid(CapIndex, 1), ValuePrecision, _headerType, "", 0)
            End If

            ' A _histogramIndex of 2 or 3 adds a row that has only a _leftGrid column-0 value and
            ' an empty first value.
            If _histogramIndex = 2 Or _histogramIndex = 3 Then
                AutoReportModule.AppendValues(StringTable.ReadString(947407), 0, "", 0, _leftGrid(CapIndex, 0), ValuePrecision, _headerType, "", 0)
            End If

            ' The footer must be added before the layout call so that it is kept with the table
            ' block.
            AutoReportModule.AddFooterText(StringTable.ReadString(947438), 0, _headerType, 0)
            AutoReportModule.ApplyKeepTogetherLayout(_headerType, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        End Sub

    End Class

End Namespace
