Namespace Reporting
''' <summary>Legend.GLabSymDisplayType as ChartPresets sets it; its number is not defined in the code, so it is the first plain value.</summary>
Public Enum _LegendSymbolDisplayType
    All = 0
End Enum
End Namespace
