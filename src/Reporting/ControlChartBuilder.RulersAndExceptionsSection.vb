Namespace Reporting
Partial Class ControlChartBuilder

    ''' <summary>
    ''' The report's rulers, 0 to the highest the class declares, in AutoReportModule.PlainRulers'
    ''' plain form: set up after the document is reset, before the titles, as the other chart
    ''' builders do.
    ''' </summary>
    Private Sub InitializeReportLayout()
        _rulers = AutoReportModule.PlainRulers(UBound(_rulers))
    End Sub

    ''' <summary>The run-rule exceptions of the current segment, under its title (ControlChartRules.WriteExceptionsSection).</summary>
    Private Sub WriteReport()
        ControlChartRules.WriteExceptionsSection(Title, CurrentSubgroup, _chartParams, _subgroups, HeaderStyle)
    End Sub
End Class
End Namespace
