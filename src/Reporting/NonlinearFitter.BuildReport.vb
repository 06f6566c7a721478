Namespace Reporting
Partial Friend NotInheritable Class NonlinearFitter

    ''' <summary>
    ''' The report step between the estimates and analysis of variance (WriteReport) and the
    ''' observation report (WriteObservations), the same step as ModelFitter2.BuildPageLayout.
    ''' </summary>
    Private Sub BuildReport()
        ' Stand-in: the first commit holds no part of this report step and nothing beside its caller says what it writes.
        Throw New NotSupportedException("NonlinearFitter.BuildReport")
    End Sub

End Class
End Namespace
