Namespace Reporting
Partial Friend NotInheritable Class ChartDataBuilder

    ''' <summary>Whether sheet row row takes part in the chart under the chosen row method.</summary>
    Private Function GetVar(ByVal row As Integer) As Boolean
        Return _xbarParameters.RowIsKept(row)
    End Function

End Class
End Namespace
