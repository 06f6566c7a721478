Namespace Reporting
Partial Class XbarChartBuilder3

    ''' <summary>
    ''' The report's rulers, 0 to the highest the class declares, in AutoReportModule.PlainRulers'
    ''' plain form: set up after the document is reset, before the titles, as the other chart
    ''' builders do.
    ''' </summary>
    Private Sub ResetChartState()
        _rulers = AutoReportModule.PlainRulers(UBound(_rulers))
    End Sub

    ''' <summary>The subgroups of the chart under the report title (ControlChartRules.WriteSubgroupTable).</summary>
    Private Sub WriteSummaryReport()
        ControlChartRules.WriteSubgroupTable(_headerInfo.Ptt.Title, _parms, _points, _headerInfo)
    End Sub
End Class
End Namespace
