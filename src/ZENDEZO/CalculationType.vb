Namespace ZENDEZO
''' <summary>
''' The centre an error bar is drawn around, as ScatterPlotErrorFrm compares its CenterType and
''' ErrorBarTypeMedian with it. No file gives the numbers; they follow the order the form first
''' names them in, which is also the order of the matching cases in the other plot windows.
''' </summary>
Public Enum CalculationType
    Median = 0
    Mean = 1
End Enum
End Namespace
