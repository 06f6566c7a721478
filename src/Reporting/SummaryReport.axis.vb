Namespace Reporting
Partial Class SummaryReport

    ''' <summary>
    ''' The report's rulers, 0 to 7 (the highest this report uses, or the header writer's when it
    ''' only hands them on), in AutoReportModule.PlainRulers' plain form.
    ''' </summary>
    Private Sub InitializeRulers()
        _rulers = AutoReportModule.PlainRulers(7)
    End Sub

End Class
End Namespace
