Namespace Reporting
Partial Friend NotInheritable Class FactorialAnalyzer

    Private Sub LoadRulerData()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("FactorialAnalyzer.LoadRulerData")
    End Sub

    Private Sub BuildResultsTable()
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("FactorialAnalyzer.BuildResultsTable")
    End Sub

    Private Sub GenerateSignMatrix(ByRef endOffset As Integer, ByRef basis(,) As Integer)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("FactorialAnalyzer.GenerateSignMatrix")
    End Sub

End Class
End Namespace
