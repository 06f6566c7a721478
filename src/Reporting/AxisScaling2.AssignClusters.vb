Namespace Reporting
Partial Module AxisScaling2

    ''' <summary>
    ''' Cuts the linkage tree that ComputeClusterLinks built into the clusters the report asks for
    ''' (ReportClusters, else MaxClusters, kept within 1 and the row count). After the first
    ''' NumRows - NumClusters links each row belongs to the latest link that merged it, and
    ''' Clusters(row) holds that link's number; a row no link has merged yet keeps 0, which the
    ''' cluster reports list last.
    ''' </summary>
    Public Sub AssignClusters(ByRef dendro As AnalysisModels.DblDendro1Type, ByRef panel As ZENDEZO.PanelFrm)
        Dim rowCount As Integer = dendro.ClusterInfo.NumRows
        Dim wanted As Integer = dendro.ReportClusters
        If wanted < 1 Then wanted = CInt(dendro.MaxClusters)
        If wanted < 1 Then wanted = 1
        If wanted > rowCount Then wanted = rowCount
        dendro.NumClusters = wanted

        ReDim dendro.Clusters(rowCount)
        If dendro.NClust Is Nothing OrElse dendro.FactorMatrix Is Nothing Then Exit Sub
        For link As Integer = 1 To Math.Min(rowCount - wanted, dendro.NumLinks)
            For member As Integer = 1 To dendro.NClust(link)
                Dim row As Integer = dendro.FactorMatrix(link, member)
                If row >= 1 And row <= rowCount Then dendro.Clusters(row) = link
            Next member
        Next link
    End Sub


End Module
End Namespace
