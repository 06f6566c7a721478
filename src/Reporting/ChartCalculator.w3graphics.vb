Namespace Reporting
Partial Class ChartCalculator

    Private Sub BuildLookupSection()
        ' Stand-in: the first commit holds no part of this section and nothing beside its caller says what it computes.
        Throw New NotSupportedException("ChartCalculator.BuildLookupSection")
    End Sub

    Private Sub BuildTallySection()
        ' Stand-in: the first commit holds no part of this section and nothing beside its caller says what it computes.
        Throw New NotSupportedException("ChartCalculator.BuildTallySection")
    End Sub

    Private Sub InitializeText()
        ' Stand-in: the first commit holds no part of this step and nothing beside its caller says what it sets.
        Throw New NotSupportedException("ChartCalculator.InitializeText")
    End Sub

    Private Sub WriteGainReport()
        ' Stand-in: the first commit holds no part of this report and nothing beside its caller says what it computes.
        Throw New NotSupportedException("ChartCalculator.WriteGainReport")
    End Sub

    Private Sub DrawCharts()
        ' Stand-in: the first commit holds no part of these charts and nothing beside its caller says what they show.
        Throw New NotSupportedException("ChartCalculator.DrawCharts")
    End Sub

End Class
End Namespace
