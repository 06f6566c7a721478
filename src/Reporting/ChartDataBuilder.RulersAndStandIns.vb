Namespace Reporting
Partial Class ChartDataBuilder

    ''' <summary>
    ''' The report's rulers, 0 to the highest the class declares, in AutoReportModule.PlainRulers'
    ''' plain form: set up after the document is reset, before the titles, as the other chart
    ''' builders do.
    ''' </summary>
    Private Sub PlotInit()
        _rulers = AutoReportModule.PlainRulers(UBound(_rulers))
    End Sub

    Private Sub LineInit()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it sets up.
        Throw New NotSupportedException("ChartDataBuilder.LineInit")
    End Sub

    Private Sub PrepareSubgroupData()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it computes.
        Throw New NotSupportedException("ChartDataBuilder.PrepareSubgroupData")
    End Sub

    Private Sub PlotSetUp()
        ' Stand-in: the first commit holds no part of this step; the chart's limits are computed nowhere in the class, so nothing says what it writes or draws.
        Throw New NotSupportedException("ChartDataBuilder.PlotSetUp")
    End Sub
End Class
End Namespace
