Namespace Reporting
Partial Class ModelFitter2

    ''' <summary>
    ''' The report's rulers, 0 to 10 (the highest this report uses, or the header writer's when it
    ''' only hands them on), in AutoReportModule.PlainRulers' plain form.
    ''' </summary>
    Private Sub InitializeRulers()
        RulerSpecs = AutoReportModule.PlainRulers(10)
    End Sub

End Class
End Namespace
