Namespace Reporting
Partial Friend NotInheritable Class ReportBuilder5

    Private Sub FirstTbl()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("ReportBuilder5.FirstTbl")
    End Sub

End Class
End Namespace
