Namespace Reporting
Partial Class ChartCalculator2

    ''' <summary>
    ''' The report's rulers, 0 to the highest the class declares, in AutoReportModule.PlainRulers'
    ''' plain form: set up after the document is reset, before the print titles, as the other
    ''' chart builders do.
    ''' </summary>
    Private Sub CreateChartTitle()
        _rulers = AutoReportModule.PlainRulers(UBound(_rulers))
    End Sub

    ''' <summary>The control limits of the current segment, under its title (ControlChartRules.WriteLimitsSection).</summary>
    Private Sub WriteChartLimits()
        ControlChartRules.WriteLimitsSection(_formatString, _chartIndex, _chartParams, _headerInfo)
    End Sub

    ''' <summary>The run-rule exceptions of the current segment, under its title (ControlChartRules.WriteExceptionsSection).</summary>
    Private Sub WriteExceptionNotes()
        ControlChartRules.WriteExceptionsSection(_formatString, _chartIndex, _chartParams, _chartPoints, _headerInfo)
    End Sub
End Class
End Namespace
