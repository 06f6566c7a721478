Namespace Reporting
Partial Friend NotInheritable Class BarChartReport

    Private Sub InitializeOutput()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("BarChartReport.InitializeOutput")
    End Sub

    Private Sub MakeLeftTextIdentifiers()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("BarChartReport.MakeLeftTextIdentifiers")
    End Sub

    Private Sub WriteStage()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("BarChartReport.WriteStage")
    End Sub

End Class
End Namespace
