Namespace Reporting
Partial Friend NotInheritable Class CrosstabBuilder

    Private Sub PrepareBreakPage()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("CrosstabBuilder.PrepareBreakPage")
    End Sub

    Private Sub BuildSimpleTable()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("CrosstabBuilder.BuildSimpleTable")
    End Sub

    Private Sub AccumulateData()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("CrosstabBuilder.AccumulateData")
    End Sub

    Private Sub BuildRowFactorTable()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("CrosstabBuilder.BuildRowFactorTable")
    End Sub

    Private Sub BuildColumnFactorTable()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("CrosstabBuilder.BuildColumnFactorTable")
    End Sub

    Private Sub PrintRowFactorTable()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("CrosstabBuilder.PrintRowFactorTable")
    End Sub

    Private Sub PrintColumnFactorTable()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("CrosstabBuilder.PrintColumnFactorTable")
    End Sub

End Class
End Namespace
