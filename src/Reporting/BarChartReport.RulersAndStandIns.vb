Namespace Reporting
Partial Friend NotInheritable Class BarChartReport

    ''' <summary>
    ''' The report's rulers, 0 to 20, in AutoReportModule.PlainRulers' plain form, set after the
    ''' document is reset and before the first chart.
    ''' </summary>
    Private Sub InitializeOutput()
        _rulers = AutoReportModule.PlainRulers(20)
    End Sub

    Private Sub MakeLeftTextIdentifiers()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("BarChartReport.MakeLeftTextIdentifiers")
    End Sub

    Private Sub WriteStage()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("BarChartReport.WriteStage")
    End Sub

End Class
End Namespace
