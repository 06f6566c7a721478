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

    ''' <summary>
    ''' Sets the report's title once, before the first factor's sections (TitlesWritten marks it
    ''' done): the procedure's title, entry 1 of its string table, as the other procedures
    ''' title their reports; each factor then sets its own Line1b.
    ''' </summary>
    Private Sub InitializeText()
        ChartKind.Ptt.Title = Aliases(1)
        TitlesWritten = 1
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
