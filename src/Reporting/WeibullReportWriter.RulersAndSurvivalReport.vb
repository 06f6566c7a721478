Namespace Reporting
Partial Friend NotInheritable Class WeibullReportWriter

    ''' <summary>
    ''' The report's rulers, 0 to 11 as Rulers is sized, in AutoReportModule.PlainRulers' plain
    ''' form.
    ''' </summary>
    Private Sub WriteRulers()
        Rulers = AutoReportModule.PlainRulers(11)
    End Sub

    ''' <summary>The report title, the procedure's first text, as the other procedures set theirs.</summary>
    Private Sub SetPttTitles()
        CurrentHeType.Ptt.Title = Labels(1)
    End Sub

    ''' <summary>
    ''' The survival section of the current group, written when its panel flags (ShowSurvival,
    ''' MarkerStyle) are set.
    ''' </summary>
    Private Sub WriteSurvivalReport()
        ' Stand-in: the first commit holds no part of this section and nothing beside its caller says which values it lists.
        Throw New NotSupportedException("WeibullReportWriter.WriteSurvivalReport")
    End Sub

End Class
End Namespace
