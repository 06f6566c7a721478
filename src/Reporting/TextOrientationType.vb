Namespace Reporting
''' <summary>
''' The rotation code a text's Rotation(0) takes for a horizontal or a vertical title (the
''' gradient legend title: 0 across, 2 upright).
''' </summary>
Public Enum TextOrientationType
    Horizontal = 0
    Vertical = 2
End Enum
End Namespace
