Namespace Reporting
''' <summary>
''' The heat map drawn over a scatter plot: its colour steps and their limits, the size of each
''' cell, and the colour-scale legend.
''' </summary>
Module Charting

    Public Structure HeatMapPlotType
        ''' <summary>0 draws each cell from its point back by XPop and YPop in data units; other values in pixels.</summary>
        Public Type As Integer
        Public XPop As Double
        Public YPop As Double
        ''' <summary>How the step limits are spread between X0 and X100 (ComputeAxisSteps).</summary>
        Public Scaling As Integer
        Public NumSteps As Integer
        ''' <summary>The step limits, X(0) To X(NumSteps), from the smallest value X0 to the largest X100.</summary>
        Public X() As Double
        Public X0 As Double
        Public X100 As Double
        Public LMin As Double
        Public LMax As Double
        ''' <summary>One colour per step, and the brushes and pens made from them.</summary>
        Public Colors() As Integer
        Public Brush() As LegendStructures.BrushType
        Public Pen() As LegendStructures.PenType
        Public NumLegendTicks As Integer
        Public LegendRef As LegendStructures.RefStructure
        Public LegendFont As Integer
    End Structure

    ''' <summary>One point of a heat map: its position and the colour step (group) it falls in.</summary>
    Public Structure DataPoint
        Public X1 As Double
        Public Y1 As Double
        Public Gr As Integer
    End Structure

End Module
End Namespace
