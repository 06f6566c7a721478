Namespace Reporting
Partial Class ControlChartBuilder3

    ''' <summary>
    ''' The report's rulers, 0 to the highest the class declares, in AutoReportModule.PlainRulers'
    ''' plain form: set up after the document is reset, before the titles, as the other chart
    ''' builders do.
    ''' </summary>
    Private Sub SetupChartLayout()
        _rulers = AutoReportModule.PlainRulers(UBound(_rulers))
    End Sub

    ''' <summary>The control limits of the current segment, under its title (ControlChartRules.WriteLimitsSection).</summary>
    Private Sub WriteLimitReport()
        ControlChartRules.WriteLimitsSection(_chartSuffix, _segmentIndex, _chartParams, _heterogeneityKind)
    End Sub

    ''' <summary>The run-rule exceptions of the current segment, under its title (ControlChartRules.WriteExceptionsSection).</summary>
    Private Sub WriteEwmaSection()
        ControlChartRules.WriteExceptionsSection(_chartSuffix, _segmentIndex, _chartParams, _segments, _heterogeneityKind)
    End Sub

    ''' <summary>The subgroup count of the response column (ControlChartRules.CountSubgroups).</summary>
    Private Sub FillXbarArraysAll()
        ControlChartRules.CountSubgroups(_chartParams, _qualityLevel)
    End Sub

    ''' <summary>The subgroups' values and labels, read into _cellValues (ControlChartRules.BuildSubgroupGrid).</summary>
    Private Sub SetUpSigmas()
        ControlChartRules.BuildSubgroupGrid(_chartParams, _qualityLevel, _cellValues)
    End Sub
End Class
End Namespace
