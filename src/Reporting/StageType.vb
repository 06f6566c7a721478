Namespace Reporting
''' <summary>How a control chart's data is staged (the StageType setting); 0 is no later stages.</summary>
Public Enum StageType
    NotSubsequent = 0
End Enum
End Namespace
