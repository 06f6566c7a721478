Namespace Reporting
Partial Class LikelihoodCalculator2

    ''' <summary>
    ''' The report's rulers, 0 to 14 (the highest this report uses, or the header writer's when it
    ''' only hands them on), in AutoReportModule.PlainRulers' plain form.
    ''' </summary>
    Private Sub InitRulers()
        _rulers = AutoReportModule.PlainRulers(14)
    End Sub

End Class
End Namespace
