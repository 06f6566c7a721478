Namespace Reporting
''' <summary>The gradient legend's title orientation: 1 turns it vertical, as AxisScaling2 reads TitleOrientation.</summary>
Public Enum GradientLegendOrientationType
    Vertical = 1
End Enum
End Namespace
