Namespace Reporting
Partial Friend NotInheritable Class PlotReport

    Private Sub RunProcessing()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("PlotReport.RunProcessing")
    End Sub

    ''' <summary>
    ''' The report's rulers, 0 to 15 (the size the run gives them), in AutoReportModule.PlainRulers'
    ''' plain form, set after the document is reset and before the first table.
    ''' </summary>
    Private Sub WriteRulerData()
        _rulers = AutoReportModule.PlainRulers(15)
    End Sub

    Private Sub WriteDeviationReport()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("PlotReport.WriteDeviationReport")
    End Sub

    Private Sub ComputeSeries()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("PlotReport.ComputeSeries")
    End Sub

End Class
End Namespace
