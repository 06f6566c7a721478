Namespace Reporting
''' <summary>Legend.GLabSymDisplayType as the legend defaults set it; its number is not defined in the code, so it is the first plain value.</summary>
Public Enum _SymbolDisplay
    Horizontal = 0
End Enum
End Namespace
