Namespace Reporting
Partial Friend NotInheritable Class ProjectData2

    ''' <summary>
    ''' The chart report's state before the title block and the first chart: its rulers, 0 to 15
    ''' as _rulers is sized, which the section writers hand on and nothing else fills, in
    ''' AutoReportModule.PlainRulers' plain form.
    ''' </summary>
    Private Sub InitializeChartState()
        _rulers = AutoReportModule.PlainRulers(15)
    End Sub

    ''' <summary>
    ''' The control limits section of the current column in the pooled pass, written when its
    ''' panel flag (_drawRulers, item 46) is set, as the
    ''' control-chart twins write it (ControlChartRules.WriteLimitsSection).
    ''' </summary>
    Private Sub WriteChartHeader()
        ControlChartRules.WriteLimitsSection(_labelsB(_chartColumn), _chartColumn, _parameters, _docState)
    End Sub

    ''' <summary>
    ''' The exception notes of the current column in the subset pass, written when its panel flag
    ''' (_drawFooters, item 48) is set, as the control-chart twins write them (ControlChartRules.WriteExceptionsSection).
    ''' </summary>
    Private Sub WriteSubgroupExceptions()
        ControlChartRules.WriteExceptionsSection(_labelsB(_chartColumn), _chartColumn, _parameters, _subgroupResults, _docState)
    End Sub

End Class
End Namespace
