Namespace Reporting
Partial Friend NotInheritable Class PlotReport

    Private Sub RunProcessing()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("PlotReport.RunProcessing")
    End Sub

    Private Sub WriteRulerData()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("PlotReport.WriteRulerData")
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
