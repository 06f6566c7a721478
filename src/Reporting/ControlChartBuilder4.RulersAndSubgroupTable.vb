Namespace Reporting
Partial Class ControlChartBuilder4

    ''' <summary>
    ''' The report's rulers, 0 to the highest the class declares, in AutoReportModule.PlainRulers'
    ''' plain form: set up after the document is reset, before the titles, as the other chart
    ''' builders do.
    ''' </summary>
    Private Sub InitVariableList()
        _rulers = AutoReportModule.PlainRulers(UBound(_rulers))
    End Sub

    ''' <summary>The subgroups of the chart under the report title (ControlChartRules.WriteSubgroupTable).</summary>
    Private Sub PrintXbar()
        ControlChartRules.WriteSubgroupTable(_heInfo.Ptt.Title, _chartParams, _xbarRows, _heInfo)
    End Sub
End Class
End Namespace
