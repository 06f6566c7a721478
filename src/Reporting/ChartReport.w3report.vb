Namespace Reporting
Partial Friend NotInheritable Class ChartReport

    Private Sub InitializePresets()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ChartReport.InitializePresets")
    End Sub

End Class
End Namespace
