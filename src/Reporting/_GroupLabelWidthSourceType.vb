Namespace Reporting
''' <summary>
''' Where a legend's label width comes from (LegendStructures GLabWidthSource, TLabWidthSource,
''' VLabWidthSource); Auto is entry 0 of the dialogs' width-source lists.
''' </summary>
Public Enum _GroupLabelWidthSourceType
    Auto = 0
End Enum
End Namespace
