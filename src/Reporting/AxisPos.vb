Namespace Reporting
''' <summary>Index of each axis in a plot's Axis array: the two Y axes, then the two X axes.</summary>
Public Enum AxisPos
    Left = 0
    Right = 1
    Bottom = 2
    Top = 3
End Enum
End Namespace
