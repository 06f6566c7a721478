Namespace Reporting
Partial Class StatsReport

    ''' <summary>
    ''' The report's rulers, 0 to 20 (the highest this report uses, or the header writer's when it
    ''' only hands them on), in AutoReportModule.PlainRulers' plain form.
    ''' </summary>
    Private Sub InitializeRulers()
        _rulers = AutoReportModule.PlainRulers(20)
    End Sub

End Class
End Namespace
