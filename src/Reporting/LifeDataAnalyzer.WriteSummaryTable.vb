' Builds the life-data summary section of the report and echoes its heading into the form's notes
' box. It writes a header, then rows for missing rows, failures, left-censored rows and a grand
' total, all taken from _regressionResults. Then it writes a second table of per-variable
' averages. Each AutoReportModule.ApplyKeepTogetherLayout call lays out the rows appended since
' the previous title, so each table's rows must come before its layout call.
Namespace Reporting
Partial Friend NotInheritable Class LifeDataAnalyzer

    Private Sub WriteSummaryTable()
        Dim rt = _panelForm.RichTextBox_Notes
        StyleMapper.AppendLine(rt, _messageTable(88))
        _panelForm.RichTextBox_Notes = rt

        AutoReportModule.SetReportTitleOnly(_messageTable(88), 0, _reportDocument)

        AutoReportModule.Invoke(_messageTable(3), 0, "", 0, "", 0, _variableNames(1), 0, _variableNames(1), 0, _reportDocument)
        AutoReportModule.Invoke(_messageTable(4), 0, StringTable.ReadString(145154), 0, _messageTable(5), 0, _messageTable(6), 0, _messageTable(7), 0, _reportDocument)

        ' The missing-row count is written with no time range.
        AutoReportModule.AppendValues(StringTable.ReadString(1277139), 0, _regressionResults.NumRowsMissing, _zeroFlag, _reportDocument, "", 0)

        ' The minimum and maximum failure times are added only when the summed failure count is
        ' positive. Otherwise the row carries only the row and count totals.
        If _regressionResults.SumFailedCount > 0.0# Then
            AutoReportModule.AppendValues(_messageTable(9), 0, _regressionResults.NumRowsFail, 0, _regressionResults.SumFailedCount, _zeroFlag, ListSamples.FormatNumberValue(_regressionResults.TMinFail, _numberFormat), _zeroFlag, ListSamples.FormatNumberValue(_regressionResults.TMaxFail, _numberFormat), _zeroFlag, _reportDocument, "", 0)   'Write results
        Else
            AutoReportModule.AppendValues(_messageTable(9), 0, _regressionResults.NumRowsFail, 0, _regressionResults.SumFailedCount, _zeroFlag, _reportDocument, "", 0)
        End If

        ' Left-censored rows follow the same rule: the time range appears only when their summed
        ' count is positive.
        If _regressionResults.SumLeftCensorCount > 0.0# Then
            AutoReportModule.AppendValues(_messageTable(18), 0, _regressionResults.NumLeftCensorRows, _zeroFlag, _regressionResults.SumLeftCensorCount, _zeroFlag, ListSamples.FormatNumberValue(_regressionResults.TMinLCensor, _numberFormat), _zeroFlag, ListSamples.FormatNumberValue(_regressionResults.TMaxLCensor, _numberFormat), _zeroFlag, _reportDocument, "", 0)   'Write results
        Else
            AutoReportModule.AppendValues(_messageTable(18), 0, _regressionResults.NumLeftCensorRows, _zeroFlag, _regressionResults.SumLeftCensorCount, _zeroFlag, _reportDocument, "", 0)
        End If

        ' The total adds the censored, failed, interval-censored and left-censored groups. For
        ' example, 3 + 5 + 0 + 2 rows gives 10. The counts are summed the same way, and the
        ' overall TMin and TMax give the range.
        AutoReportModule.AppendValues(_messageTable(11), 0, CType(_regressionResults.NumRowsCensor + _regressionResults.NumRowsFail + _regressionResults.NumIntCensorRows + _regressionResults.NumLeftCensorRows, Object), 0, CType(_regressionResults.SumCensorCount + _regressionResults.SumFailedCount + _regressionResults.SumIntCensorCount + _regressionResults.SumLeftCensorCount, Object), _zeroFlag, ListSamples.FormatNumberValue(_regressionResults.TMin, _numberFormat), _zeroFlag, ListSamples.FormatNumberValue(_regressionResults.TMax, _numberFormat), _zeroFlag, _reportDocument, "", 0)

        AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Center, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)
        AutoReportModule.SetReportTitleOnly(StringTable.ReadString(108516), 0, _reportDocument)
        AutoReportModule.Invoke(StringTable.ReadString(294197), 0, StringTable.ReadString(207229), 0, _reportDocument)
        ' The loop uses the class-level _varIndex over indices 1 to Nx1. If Nx1 is below 1, the
        ' averages table has no rows.
        For _varIndex = 1 To _regressionResults.Nx1
            AutoReportModule.AppendValues(_variableNames(_varIndex), 0, _regressionResults.Ave(_varIndex), _zeroFlag, _reportDocument, "", 0)
        Next
        AutoReportModule.ApplyKeepTogetherLayout(_reportDocument, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, ZENDEZO.Enums._Precision.[Double], 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

    End Sub
End Class
End Namespace
