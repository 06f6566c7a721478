Namespace Reporting
Partial Friend NotInheritable Class ChartCalculator2

    ''' <summary>Whether sheet row row takes part in the chart under the chosen row method.</summary>
    Private Function DelRowYN(ByVal row As Integer) As Boolean
        Return _chartParams.RowIsKept(row)
    End Function

End Class
End Namespace
