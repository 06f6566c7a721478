Namespace Reporting
Partial Class ChartParameters

    ''' <summary>
    ''' The report's rulers, 0 to the highest the class declares, in AutoReportModule.PlainRulers'
    ''' plain form: set up after the document is reset, before the titles, as the other chart
    ''' builders do.
    ''' </summary>
    Private Sub PrepareReport()
        RulerItems = AutoReportModule.PlainRulers(UBound(RulerItems))
    End Sub

    ''' <summary>The control limits of the current segment, under its title (ControlChartRules.WriteLimitsSection).</summary>
    Private Sub set_Box_Plot()
        ControlChartRules.WriteLimitsSection(InputPath, ViewIndex, _chartParams, HeSettings)
    End Sub

    ''' <summary>The run-rule exceptions of the current segment, under its title (ControlChartRules.WriteExceptionsSection).</summary>
    Private Sub set_Seq_Plot()
        ControlChartRules.WriteExceptionsSection(InputPath, ViewIndex, _chartParams, XbarItems, HeSettings)
    End Sub
End Class
End Namespace
