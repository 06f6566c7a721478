Namespace Reporting
Partial Friend NotInheritable Class ModelFitter2

    ''' <summary>
    ''' The report step between the estimates (WriteReport) and the observation report: the
    ''' parameter table, which nothing else in this class calls and which writes itself only at
    ''' verbose level 1.
    ''' </summary>
    Private Sub BuildPageLayout()
        WriteParameterTable()
    End Sub

End Class
End Namespace
