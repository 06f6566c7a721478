Namespace Reporting
''' <summary>How the double dendrogram scales rows and variables: 0 unscaled, 1 by the mean, as AxisScaling2.BuildGradientScale compares RowScaleType and VarScaleType.</summary>
Public Enum eScaleAdjustType
    Unscaled = 0
    ByMean = 1
End Enum
End Namespace
