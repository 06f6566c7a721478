Namespace Reporting
Partial Friend NotInheritable Class ProjectData2

    ''' <summary>Whether sheet row row takes part in the chart under the chosen row method.</summary>
    Private Function CalcROW_SC(ByVal row As Integer) As Boolean
        Return _parameters.RowIsKept(row)
    End Function

End Class
End Namespace
