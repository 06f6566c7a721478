Namespace Reporting
''' <summary>
''' What the X axis of a Deming residual plot shows (DemingReportBuilder.FillResidualPlotData):
''' the fitted Y, the fitted X, their average, the Y data, the X data or the average of the two
''' measurements. The numbers are plain values in declaration order; the plot choices are stored
''' as PlotYSource values and converted to this type.
''' </summary>
Public Enum PlotXSource
    None = 0
    Intercept = 1
    Slope = 2
    Residual = 3
    Axis = 4
    Legend = 5
End Enum
End Namespace
