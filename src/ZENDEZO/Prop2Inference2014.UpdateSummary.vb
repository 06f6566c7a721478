' Writes a report summary: a subtitle with the confidence level, then optional sections in a fixed
' order, each gated by its own flag. The sections are a summary table, a block of odds-ratio
' interval comparisons, up to four chart tables and a cross-tab table. Interval rows are staged in
' the shared _cachedValues array and sent through AutoReportModule one at a time. Any derived
' value whose divisor could be zero is written as "Undefined" instead.
Imports Reporting
Imports Reporting.Reporting2
Imports Reporting.LogLinearModels
Imports System.Math

Namespace ZENDEZO
Partial Public NotInheritable Class Prop2Inference2014

    Private Sub UpdateSummary()

        'Write Header
        _formatMode = 0
        ' Alpha 0.05 gives 0.95, which the percent format shows as "095.00%".
        _choiceFlags.SubTitle = "Size: " + Format(1 - _choiceFlags.Settings.Alpha, "000.00%") + " Confidence Interval"

        ' The summary table is built only when the first V entry of panel object 207 is true.
        If _panelObjects(207).V(0) Then BuildSummaryTable()

        If _choiceFlags.ShowConfidenceIntervals Then

            AutoReportModule.SetReportTitleOnly("Confidence Intervals" + vbLf, 0, _exportOptions)
            ' Writes the two-column header that the label/value rows below fill.
            AutoReportModule.Invoke("Confidence Interval", 0, " Method", 0, _exportOptions)

            ' ReDim without Preserve gives a fresh eight-slot array for each row, so nothing
            ' carries over from the last row. Only slots 1 (label) and 2 (value) are used.
            ReDim _cachedValues(7)
            _cachedValues(1) = "Odds Ratio Wald CI (Haldane)"
            With _choiceFlags
            _cachedValues(2) = ListSamples.FormatNumberValue(.OddsRatioHaldane, .RatioFormat)
            End With
            AutoReportModule.AppendValues(_cachedValues(1), 0, _cachedValues(2), 0, _exportOptions, "", 0)

            ReDim _cachedValues(7)
            _cachedValues(1) = "Odds Ratio Wald CI (Woolf)"
            With _choiceFlags
            _cachedValues(2) = ListSamples.FormatNumberValue(.OddsRatioWoolf, .RatioFormat)
            End With
            AutoReportModule.AppendValues(_cachedValues(1), 0, _cachedValues(2), 0, _exportOptions, "", 0)

            ReDim _cachedValues(7)
            _cachedValues(1) = "Odds Ratio Method Diff."
            With _choiceFlags
            ' The first three rows use RatioFormat. The rows after them switch to DiffFormat.
            _cachedValues(2) = ListSamples.FormatNumberValue(Math.Abs(.OddsRatioHaldane - .OddsRatioWoolf), .RatioFormat)
            End With
            AutoReportModule.AppendValues(_cachedValues(1), 0, _cachedValues(2), 0, _exportOptions, "", 0)

            ReDim _cachedValues(7)
            _cachedValues(1) = "Ln Method Diff."
            ' This is the reciprocal of the absolute difference, so a zero difference is caught
            ' here. For example, Haldane 2.5 and Woolf 2.0 give 1 / 0.5 = 2.
            If Math.Abs(_choiceFlags.OddsRatioHaldane - _choiceFlags.OddsRatioWoolf) > 0 Then
                With _choiceFlags
                _cachedValues(2) = ListSamples.FormatNumberValue(1 / Math.Abs(.OddsRatioHaldane - .OddsRatioWoolf), .DiffFormat)
                End With
            Else
                _cachedValues(2) = "Undefined"
            End If
            AutoReportModule.AppendValues(_cachedValues(1), 0, _cachedValues(2), 0, _exportOptions, "", 0)

            ReDim _cachedValues(7)
            _cachedValues(1) = "Ln Method Diff. Ratio"
            ' A Woolf value of zero or below yields "Undefined". With the numbers above, the
            ' result is 0.5 / 2.0 = 0.25.
            If _choiceFlags.OddsRatioWoolf > 0 Then
                With _choiceFlags
                _cachedValues(2) = ListSamples.FormatNumberValue(Math.Abs(.OddsRatioHaldane - .OddsRatioWoolf) / .OddsRatioWoolf, .DiffFormat)
                End With
            Else
                _cachedValues(2) = "Undefined"
            End If
            AutoReportModule.AppendValues(_cachedValues(1), 0, _cachedValues(2), 0, _exportOptions, "", 0)

            ReDim _cachedValues(7)
            _cachedValues(1) = "Odds Ratio Method Ratio"
            ' With the same numbers, the result is 2.5 / 2.0 = 1.25.
            If _choiceFlags.OddsRatioWoolf > 0 Then
                With _choiceFlags
                _cachedValues(2) = ListSamples.FormatNumberValue(.OddsRatioHaldane / .OddsRatioWoolf, .DiffFormat)
                End With
            Else
                _cachedValues(2) = "Undefined"
            End If
            AutoReportModule.AppendValues(_cachedValues(1), 0, _cachedValues(2), 0, _exportOptions, "", 0)

            ReDim _cachedValues(7)
            _cachedValues(1) = "Odds Ratio Pooled CI"
            ' This is the cross-product ratio A·D/(B·C). For example, A=10, D=20, B=5, C=8 gives
            ' 200/40 = 5. A zero B or C yields "Undefined".
            If Not (_choiceFlags.PooledB = 0.0) And Not (_choiceFlags.PooledC = 0.0) Then
                With _choiceFlags
                _cachedValues(2) = ListSamples.FormatNumberValue(.PooledA * .PooledD / (.PooledB * .PooledC), .DiffFormat)
                End With
            Else
                _cachedValues(2) = "Undefined"
            End If
            AutoReportModule.AppendValues(_cachedValues(1), 0, _cachedValues(2), 0, _exportOptions, "", 0)

            ' This runs only after all six rows have been appended.
            AutoReportModule.ApplyKeepTogetherLayout(_exportOptions, MatrixPrintHelpers.Defaults.Left, True, "", "", AutoReportModule.BlockKind.Default2, Enums._Precision.Double, 1.0F, 0.25F, 0.5F, 1, 0.5F, 0.5F, 0.5F, 0.5F, 0.25F, 0.25F, 0.25F, 0.5F, 0.5F)

        End If

        ' ShowCharts gates all four charts, and each chart also needs its own flag. Indices 0–3
        ' are built in order.
        If _choiceFlags.ShowCharts Then
            If _choiceFlags.ShowChart1 Then BuildChartTable(0)
            If _choiceFlags.ShowChart2 Then BuildChartTable(1)
            If _choiceFlags.ShowChart3 Then BuildChartTable(2)
            If _choiceFlags.ShowChart4 Then BuildChartTable(3)
        End If

        ' The cross-tab does not depend on ShowCharts and is always written last.
        If _choiceFlags.ShowCrossTab Then BuildCrossTabTable()

    End Sub

End Class
End Namespace
