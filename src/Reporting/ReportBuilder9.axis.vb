Namespace Reporting
Partial Class ReportBuilder9

    ''' <summary>
    ''' The report's rulers, 0 to 16 (the highest this report uses, or the header writer's when it
    ''' only hands them on), in AutoReportModule.PlainRulers' plain form.
    ''' </summary>
    Private Sub LoadRulers()
        _rulers = AutoReportModule.PlainRulers(16)
    End Sub

End Class
End Namespace
