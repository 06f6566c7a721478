Namespace Reporting
    ''' <summary>Where the legend's text labels take their width from (Legend.TLabWidthSource).</summary>
    Public Enum _TLabWidthSource
        ColumnsOrLegend = 0
    End Enum
End Namespace
