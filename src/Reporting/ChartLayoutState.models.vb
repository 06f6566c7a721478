Namespace Reporting
Partial Friend NotInheritable Class ChartLayoutState

    ''' <summary>Whether sheet row row takes part in the chart under the chosen row method.</summary>
    Private Function IsRowChartable(ByVal row As Integer) As Boolean
        Return _xbarParams.RowIsKept(row)
    End Function

End Class
End Namespace
