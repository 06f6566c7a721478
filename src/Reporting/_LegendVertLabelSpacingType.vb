Namespace Reporting
''' <summary>
''' How a legend spaces its labels vertically (LegendStructures VertSpacingType); Auto is entry
''' 0 of the dialogs' spacing lists.
''' </summary>
Public Enum _LegendVertLabelSpacingType
    Auto = 0
End Enum
End Namespace
