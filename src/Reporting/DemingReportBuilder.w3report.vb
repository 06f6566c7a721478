Namespace Reporting
Partial Friend NotInheritable Class DemingReportBuilder

    Private Sub SetupPanelLabels()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("DemingReportBuilder.SetupPanelLabels")
    End Sub

    Private Sub WriteGroupValues(ByVal groupNo As Integer)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("DemingReportBuilder.WriteGroupValues")
    End Sub

    Private Sub BuildResidualPlot(ByVal source As PlotYSource, ByVal groupNo As Integer)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("DemingReportBuilder.BuildResidualPlot")
    End Sub

    Private Sub BuildPanelPlot(ByVal source As PlotYSource, ByVal groupNo As Integer)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("DemingReportBuilder.BuildPanelPlot")
    End Sub

End Class
End Namespace
