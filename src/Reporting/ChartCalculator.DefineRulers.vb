Namespace Reporting
Partial Friend NotInheritable Class ChartCalculator

    ''' <summary>The report's rulers, in their plainest form.</summary>
    Private Sub DefineRulers()
        _rulers = AutoReportModule.PlainRulers(UBound(_rulers))
    End Sub

End Class
End Namespace
