Namespace Reporting
''' <summary>The log base the default axes of ChartPresets take; its number is not defined in the code, so it is the first plain value.</summary>
Public Enum _LogParameters
    NaturalLogarithm = 0
End Enum
End Namespace
