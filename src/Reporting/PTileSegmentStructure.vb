Namespace Reporting
''' <summary>
''' One segment of a percentile plot (PTileStructure.Seg): whether it is shown, its fills, its
''' shape, the percentile it reaches up to and its width in percent, in the order PTileStructure
''' reads and writes them.
''' </summary>
Friend Structure PTileSegmentStructure
    Public Version As Integer
    Public Active As Integer
    Public FillGroups As LegendStructures.FillGroupsStructure
    Public Shape As ZENDEZO.Enums._PtileSegType
    Public UpperBoundary As Integer
    Public PercentWidth As Integer
    ''' <summary>The percentile the segment starts at, and each group's values at its two ends (LegendDrawing).</summary>
    Public LowerBoundary As Double
    Public UpperQ() As Double
    Public LowerQ() As Double
End Structure
End Namespace
