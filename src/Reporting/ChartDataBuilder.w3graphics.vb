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
End Class
End Namespace
