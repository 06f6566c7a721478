Namespace Reporting
Partial Class ChartLayoutState

    ''' <summary>
    ''' The report's rulers, 0 to the highest the class declares, in AutoReportModule.PlainRulers'
    ''' plain form: set up after the document is reset, before the titles, as the other chart
    ''' builders do.
    ''' </summary>
    Private Sub InitializeReport()
        _rulers = AutoReportModule.PlainRulers(UBound(_rulers))
    End Sub

    ''' <summary>The control limits of the current segment, under its title (ControlChartRules.WriteLimitsSection).</summary>
    Private Sub WriteRowNotes()
        ControlChartRules.WriteLimitsSection(_currentRowLabel, _chartIndex, _xbarParams, _heSettings)
    End Sub

    ''' <summary>The run-rule exceptions of the current segment, under its title (ControlChartRules.WriteExceptionsSection).</summary>
    Private Sub WriteSecondNotes()
        ControlChartRules.WriteExceptionsSection(_currentRowLabel, _chartIndex, _xbarParams, _subgroups, _heSettings)
    End Sub
End Class
End Namespace
