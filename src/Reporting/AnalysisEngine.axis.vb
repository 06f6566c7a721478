Namespace Reporting
Partial Class AnalysisEngine

    ''' <summary>
    ''' The report's rulers, 0 to 11 (the highest this report uses, or the header writer's when it
    ''' only hands them on), in AutoReportModule.PlainRulers' plain form.
    ''' </summary>
    Private Sub InitRulers()
        Rulers = AutoReportModule.PlainRulers(11)
    End Sub

End Class
End Namespace
