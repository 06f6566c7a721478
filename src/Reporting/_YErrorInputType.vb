Namespace Reporting
''' <summary>Where the Y error bars of the error bar plots come from: 1 takes each cell's standard error, as ErrorBarPlotBuilder.TwoFactorPlots reads YErrorInputType.</summary>
Public Enum _YErrorInputType
    StandardError_P = 1
End Enum
End Namespace
