Namespace Reporting
Partial Friend NotInheritable Class NonlinearFitter2

    ''' <summary>
    ''' The report table between the parameter table and the X values table, written when its
    ''' panel flag (ShowWaveComponents) is set.
    ''' </summary>
    Private Sub ReportWaveComponents()
        ' Stand-in: the first commit holds no part of this table and nothing beside its caller says what it holds.
        Throw New NotSupportedException("NonlinearFitter2.ReportWaveComponents")
    End Sub

    ''' <summary>
    ''' The report section before the observed table, written when its panel flag (ShowSectionReport) is
    ''' set; the same slot as ModelFitter2.BuildPageLayout and NonlinearFitter.BuildReport.
    ''' </summary>
    Private Sub BuildSectionReport()
        ' Stand-in: the first commit holds no part of this section and nothing beside its caller says what it writes.
        Throw New NotSupportedException("NonlinearFitter2.BuildSectionReport")
    End Sub

End Class
End Namespace
