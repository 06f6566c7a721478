Namespace ZENDEZO
Partial Public NotInheritable Class DescTables11

    Private Sub PrepareBreak(ByVal brk As Integer)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("DescTables11.PrepareBreak")
    End Sub

    Private Sub BuildTableText(ByVal firstIndex As Integer, ByVal secondIndex As Integer, ByRef Heading As String, ByRef RowTable As Reporting.Constants.Block, ByRef TotalTable As Reporting.Constants.Block, ByRef Cs As Reporting.Constants.PanelState)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("DescTables11.BuildTableText")
    End Sub

    Private Sub BuildStatsText(ByVal firstIndex As Integer, ByVal secondIndex As Integer, ByRef Heading As String, ByRef RowTable As Reporting.Constants.Block, ByRef TotalTable As Reporting.Constants.Block, ByRef Cs As Reporting.Constants.PanelState)
        ' Stand-in: the first commit holds no part of this step and nothing beside its callers says what it writes or computes.
        Throw New NotSupportedException("DescTables11.BuildStatsText")
    End Sub

End Class
End Namespace
