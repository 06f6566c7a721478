Namespace Reporting
Partial Friend NotInheritable Class ControlChartReport

    Private Sub RenderSummaryReport(ByRef wmfNames As RegressionModule.WmfNameType)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ControlChartReport.RenderSummaryReport")
    End Sub

End Class
End Namespace
