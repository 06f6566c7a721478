Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder

    Private Sub SetupSingleFactor()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ReportBuilder.SetupSingleFactor")
    End Sub

    Private Sub SetupMultipleFactors()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ReportBuilder.SetupMultipleFactors")
    End Sub

End Class
End Namespace
