Namespace Reporting
    ''' <summary>
    ''' The residual plot choices of the Deming report. Numbered in the order of the six x-axis
    ''' check boxes (124 to 129), because the report casts these entries to PlotXSource; the four
    ''' y-axis choices reuse the same values.
    ''' </summary>
    Public Enum PlotYSource
        RawYResidual2 = 0
        PredictedY = 1
        WeightedResidual2 = 2
        XResidual2 = 3
        YResidual2 = 4
        PredictedX = 5
    End Enum
End Namespace
