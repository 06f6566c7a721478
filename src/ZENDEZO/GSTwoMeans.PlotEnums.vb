Namespace ZENDEZO
Partial Public NotInheritable Class GSTwoMeans

    ''' <summary>
    ''' The plot settings the group sequential charts pass, with the values the sibling procedures
    ''' pass directly: plot type 1 against looks and 2 against sample size, crossing lines 3 for
    ''' efficacy and 2 for futility.
    ''' </summary>
    Private Enum PlotType As Integer
        BIS = 1
        BFS = 2
        BEHLine = 2
        BFHLine = 3
    End Enum

    Private Enum OverLayType As Integer
        None = 0
    End Enum

    Private Enum SpDataLabel As Integer
        None = 0
    End Enum

End Class
End Namespace
