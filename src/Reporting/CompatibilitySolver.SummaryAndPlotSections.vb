Namespace Reporting
Partial Friend NotInheritable Class CompatibilitySolver

    ''' <summary>
    ''' The summary written after the second distribution (ComputeDistribution2) when its panel
    ''' flag (SummarySectionWanted) is set.
    ''' </summary>
    Private Sub WriteSummarySection()
        ' Stand-in: the first commit holds no part of this section and nothing beside its caller says what it writes.
        Throw New NotSupportedException("CompatibilitySolver.WriteSummarySection")
    End Sub

    ''' <summary>
    ''' The section run when its panel flag (ChartSectionWanted) is set: the term scores of the fitted model
    ''' (ComputeScores, which nothing else starts), whose failure the caller reads from
    ''' _errorMessage.
    ''' </summary>
    Private Sub WriteChartSection()
        ComputeScores()
    End Sub

    ''' <summary>The last section, run when its panel flag (PlotSectionWanted) is set.</summary>
    Private Sub WritePlotSection()
        ' Stand-in: the first commit holds no part of this section and nothing beside its caller says what it draws.
        Throw New NotSupportedException("CompatibilitySolver.WritePlotSection")
    End Sub

End Class
End Namespace
