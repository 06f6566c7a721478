Namespace Reporting
Partial Class ChartBuilder2

    ''' <summary>
    ''' The report's rulers, 0 to the highest the class declares, in AutoReportModule.PlainRulers'
    ''' plain form: set up after the document is reset, before the titles, as the other chart
    ''' builders do.
    ''' </summary>
    Private Sub ResetChartState()
        _rulers = AutoReportModule.PlainRulers(UBound(_rulers))
    End Sub

    ''' <summary>The control limits of the current segment, under its title (ControlChartRules.WriteLimitsSection).</summary>
    Private Sub BreakStage()
        ControlChartRules.WriteLimitsSection(_labelA, CurrentIndex, _parameters, _heSettings)
    End Sub

    ''' <summary>The run-rule exceptions of the current segment, under its title (ControlChartRules.WriteExceptionsSection).</summary>
    Private Sub Condlines()
        ControlChartRules.WriteExceptionsSection(_labelA, CurrentIndex, _parameters, XbarTypeArray, _heSettings)
    End Sub
End Class
End Namespace
