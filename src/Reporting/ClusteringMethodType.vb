Namespace Reporting
    ''' <summary>The linkage by which the dendrogram joins clusters (DD.LinkType).</summary>
    Public Enum ClusteringMethodType
        [Single] = 0
        Complete = 1
        Medium = 2
        Centroid = 3
        Average = 4
        Ward = 5
        Weighted = 6
        Flexible = 7
    End Enum
End Namespace
