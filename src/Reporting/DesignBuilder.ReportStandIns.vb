Namespace Reporting
Partial Friend NotInheritable Class DesignBuilder

    Private Sub BuildReport()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("DesignBuilder.BuildReport")
    End Sub

    Private Sub BuildCorrelationReport()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("DesignBuilder.BuildCorrelationReport")
    End Sub

    Private Sub AddResultRow()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("DesignBuilder.AddResultRow")
    End Sub

    Private Sub WriteFactorSection()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("DesignBuilder.WriteFactorSection")
    End Sub

End Class
End Namespace
