Namespace Reporting
Partial Friend NotInheritable Class ProfileCalculator

    ''' <summary>
    ''' The forecast plot, asked for by panel item 44: the series with the forecasts and their
    ''' limits past its end (PlotSignsChart, which nothing else starts).
    ''' </summary>
    Private Sub AdjustResponse()
        PlotSignsChart()
    End Sub

    ''' <summary>
    ''' The report section of the forecast plot (WriteSignsSection), which writes only when the
    ''' plot was made.
    ''' </summary>
    Private Sub FitNonlinearModel()
        WriteSignsSection()
    End Sub

    ''' <summary>
    ''' The plot of the residual autocorrelations, asked for by panel item 46 (PlotTrendChart,
    ''' which nothing else starts).
    ''' </summary>
    Private Sub ComputeRanges()
        PlotTrendChart()
    End Sub

    ''' <summary>The report section of the autocorrelation plot (WriteTrendSection).</summary>
    Private Sub WriteRangeTable()
        WriteTrendSection()
    End Sub

End Class
End Namespace
