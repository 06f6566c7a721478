Namespace Reporting
Partial Friend NotInheritable Class SummaryReport

    Private Sub BuildLinePlot()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("SummaryReport.BuildLinePlot")
    End Sub

    Private Sub ComputeModelSelection(ByVal index As Integer)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("SummaryReport.ComputeModelSelection")
    End Sub

End Class
End Namespace
