Namespace Reporting
Partial Friend NotInheritable Class FactorialAnalyzer

    ''' <summary>
    ''' The report's rulers, 0 to 8, in AutoReportModule.PlainRulers' plain form (the report's own
    ''' tab layouts are not in the files).
    ''' </summary>
    Private Sub LoadRulerData()
        Rulers = AutoReportModule.PlainRulers(8)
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
