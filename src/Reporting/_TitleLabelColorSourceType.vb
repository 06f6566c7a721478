Namespace Reporting
    ''' <summary>Where the legend's title labels take their colour from (Legend.TLabColorSource).</summary>
    Public Enum _TitleLabelColorSourceType
        UniqueColorEachTitle = 0
    End Enum
End Namespace
