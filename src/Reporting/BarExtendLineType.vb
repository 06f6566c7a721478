Namespace Reporting
''' <summary>No custom extension line: the No (0) that CustomExtendLine holds by default.</summary>
Public Enum BarExtendLineType
    None = 0
End Enum
End Namespace
