Namespace Reporting
Partial Friend NotInheritable Class ChartReport

    ''' <summary>
    ''' The report's rulers, 0 to 10 (the size the run gives them), in AutoReportModule.PlainRulers'
    ''' plain form, set after the document is reset and before the first table.
    ''' </summary>
    Private Sub InitializePresets()
        Rulers = AutoReportModule.PlainRulers(10)
    End Sub

End Class
End Namespace
