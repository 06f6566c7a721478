Namespace Reporting
Partial Friend NotInheritable Class AnalysisEngine

    Private Sub WriteEstimates()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("AnalysisEngine.WriteEstimates")
    End Sub

    Private Sub WriteExtraReport()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("AnalysisEngine.WriteExtraReport")
    End Sub

    Private Sub MakeMeansPlot()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("AnalysisEngine.MakeMeansPlot")
    End Sub

End Class
End Namespace
