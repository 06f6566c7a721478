Namespace Reporting
Partial Class TwoStageRegression

    ''' <summary>
    ''' The report's rulers, 0 to 9 (the highest this report uses, or the header writer's when it
    ''' only hands them on), in AutoReportModule.PlainRulers' plain form.
    ''' </summary>
    Private Sub InitializeRulers()
        _rulers = AutoReportModule.PlainRulers(9)
    End Sub

End Class
End Namespace
