Namespace Reporting
Partial Class CrosstabBuilder

    ''' <summary>
    ''' The report's rulers, 0 to 8 (the highest this report uses, or the header writer's when it
    ''' only hands them on), in AutoReportModule.PlainRulers' plain form.
    ''' </summary>
    Private Sub InitializeRulers()
        Rulers = AutoReportModule.PlainRulers(8)
    End Sub

End Class
End Namespace
