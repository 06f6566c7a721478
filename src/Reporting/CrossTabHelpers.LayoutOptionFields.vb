Namespace Reporting
Partial Module CrossTabHelpers

    Partial Public Structure LayoutOptions2
        ''' <summary>
        ''' The case's nearest group and its second nearest, and the criterion the cluster
        ''' reassignment compares for moving the case between them (StatsReport).
        ''' </summary>
        Public ClosestGroup As Integer
        Public NextGroup As Integer
        Public Criterion As Double
    End Structure

    Partial Public Structure LayoutOptions
        ''' <summary>
        ''' The number of ways of the cross-table design, its model code and the number of rows
        ''' of the analysis (CrosstabBuilder).
        ''' </summary>
        Public WayCount As Integer
        Public ModelCode As Integer
        Public NumRows As Integer
    End Structure

End Module
End Namespace
