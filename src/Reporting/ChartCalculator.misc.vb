Namespace Reporting
Partial Friend NotInheritable Class ChartCalculator

    ''' <summary>The report's rulers, in their plainest form.</summary>
    Private Sub DefineRulers()
        PlainRulers.SetPlainTabs(_rulers)
    End Sub

End Class
End Namespace
