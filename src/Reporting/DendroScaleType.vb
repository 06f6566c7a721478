Namespace Reporting
    ''' <summary>How the dendrogram scales each variable before distances are taken (DD.ScaleType).</summary>
    Public Enum DendroScaleType
        SD = 0
        MeanAbsDev = 1
        Range = 2
    End Enum
End Namespace
