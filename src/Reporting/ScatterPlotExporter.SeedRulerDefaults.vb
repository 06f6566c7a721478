Namespace Reporting
Partial Friend NotInheritable Class ScatterPlotExporter

    ''' <summary>The report's rulers, in their plainest form.</summary>
    Private Sub SeedRulerDefaults()
        RulerDefinitions = AutoReportModule.PlainRulers(UBound(RulerDefinitions))
    End Sub

End Class
End Namespace
