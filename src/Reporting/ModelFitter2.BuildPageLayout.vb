Namespace Reporting
Partial Friend NotInheritable Class ModelFitter2

    ''' <summary>
    ''' The report step between the estimates and analysis of variance (WriteReport) and the
    ''' observation report (WriteObservationReport).
    ''' </summary>
    Private Sub BuildPageLayout()
        ' Stand-in: the first commit holds no part of this report step and nothing beside its caller says what it writes.
        Throw New NotSupportedException("ModelFitter2.BuildPageLayout")
    End Sub

End Class
End Namespace
